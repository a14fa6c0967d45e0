using System;
using System.IO;
using System.Linq;

namespace CALVALIO
{
 public class clsConn { 
 #region ConnString 

// Function to read the connection string from the melberia.udl file.
 public String getConn() {
  String path = AppDomain.CurrentDomain.BaseDirectory + @"\MELBERIA.UDL";
  if (path != null) {
    StreamReader sr = new StreamReader(path);
    String line = "";
    String conn;
    // Skips the first two lines of the UDL file; the connection string is taken from the third
    // line only. A missing or shorter file throws here or when conn is used.
    for (byte i = 0; i <= 1; i++) {
     line = sr.ReadLine();
    }
    conn = sr.ReadLine();
    sr.Close();
    if (conn.IndexOf("Microsoft.Jet.OLEDB.4.0")> -1) {
    }
    if (conn.IndexOf("SQLReplication.OLEDB.1")> -1) {
    }
    if (conn.IndexOf("SQLNCLI.1")> -1) {
    }
    if (conn.IndexOf("SQLOLEDB.1") > -1) {
    int x = conn.IndexOf("Provider=SQLOLEDB.1;");
        if (x != -1) {
        // Offset 19 cuts "Provider=SQLOLEDB.1" but keeps the ";", so the returned string starts
        // with ";".
        conn = conn.Substring(x+19);
        }
    }
    if (conn.IndexOf("MSDAORA.1")> -1) {
       conn = conn + ";OLEDB.NET=true;PLSQLRSet=true";
    }
     if (conn.IndexOf("OraOLEDB.Oracle.1") > -1) {
       conn = conn + ";OLEDB.NET=true;PLSQLRSet=true";
    }
    return (conn);
   } else return (null);
 }
 #endregion


// Function to convert OLEDB connection string to SQL connection string
public string getSQLConn() { 
	string dataSourceVar= getConn();
	// Server is the text after "Data Source=" up to the next ";", including any named instance
	// part.
	String server=dataSourceVar.Substring( dataSourceVar.IndexOf("Data Source=")+("Data Source=").Length).Split(";".ToCharArray()).First();
	String dbName=dataSourceVar.Substring( dataSourceVar.IndexOf("Initial Catalog=")+("Initial Catalog=").Length).Split(";".ToCharArray()).First();
		
	return "Server="+server+";Database ="+dbName+";Trusted_Connection=True;";
	}
}

}
