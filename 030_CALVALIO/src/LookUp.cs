using System;
using System.Windows.Forms;
using System.Data;
using System.Data.OleDb;

namespace CALVALIO {
public class LookUp {

//************ variables *********************
clsConn cCon=new clsConn();
// *************  Return Recordset to Populate Combos and Lists *********
//  get Operation Types 
public static DataTable GetOperTypes() {
 DataSet dts  = new DataSet();
 try {
      clsConn cCon = new clsConn();
      OleDbConnection cnn = new OleDbConnection(cCon.getConn());
     using (cnn) {
      cnn.Open();  
      OleDbCommand cmd = null;
      cmd = new OleDbCommand("select distinct operationtype from ris order by OperationType", cnn);
      OleDbDataAdapter myDA = new OleDbDataAdapter(cmd);
      myDA.Fill(dts);
     }
 } catch(Exception ex) { throw ex;} 
return (dts.Tables[0]);
}

// owner codes
public static DataTable  GetOwnerCode() {
 DataSet dts  = new DataSet();
 try {
      clsConn cCon = new clsConn();
      OleDbConnection cnn = new OleDbConnection(cCon.getConn());
     using (cnn) {
      cnn.Open();  
      OleDbCommand cmd = null;
      cmd = new OleDbCommand("select distinct OwnerCode from TransactionMaterial order by OwnerCode", cnn);
      OleDbDataAdapter myDA = new OleDbDataAdapter(cmd);
      myDA.Fill(dts);
     }
 } catch(Exception ex) { throw ex;} 
return (dts.Tables[0]);
}

//  get action codes
public static DataTable GetActionCode() {
 DataSet dts  = new DataSet();
 try {
      clsConn cCon = new clsConn();
      OleDbConnection cnn = new OleDbConnection(cCon.getConn());
     using (cnn) {
      cnn.Open();  
      OleDbCommand cmd = null;
      cmd = new OleDbCommand("select IDCode from StaticData where FieldName='ACTION CODES' order by IDCode"
      , cnn);
      OleDbDataAdapter myDA = new OleDbDataAdapter(cmd);
      myDA.Fill(dts);
     }
 } catch(Exception ex) { throw ex;} 
return (dts.Tables[0]);
}


// get country
public static DataTable GetCountry() {
 DataSet dts  = new DataSet();
 try {
      clsConn cCon = new clsConn();
      OleDbConnection cnn = new OleDbConnection(cCon.getConn());
     using (cnn) {
      cnn.Open();  
      OleDbCommand cmd = null;
      cmd = new OleDbCommand("select distinct sd.idcode,sd.idcode + ' - ' + sd.description as 'description' "+ 
                             "from ris r join StaticData sd on r.IAEACountry = sd.idcode "+
                             "where sd.FieldName ='IAEA COUNTRY CODES' "+ 
                             "order by  sd.idcode,sd.idcode + ' - ' + sd.description"
       , cnn);
      OleDbDataAdapter myDA = new OleDbDataAdapter(cmd);
      myDA.Fill(dts);
     }
 } catch(Exception ex) { throw ex;} 
return (dts.Tables[0]);
}


// get material type
public static DataTable GetMaterialType() {
 DataSet dts  = new DataSet();
 try {
      clsConn cCon = new clsConn();
      OleDbConnection cnn = new OleDbConnection(cCon.getConn());
     using (cnn) {
      cnn.Open();  
      OleDbCommand cmd = null;
      cmd = new OleDbCommand ("select distinct GenericMaterialType, GenericMaterialType + ' - ' +  name as name "+
                              "from materialtype "+
                              "where isnull(genericmaterialtype,'') != ''"
              , cnn);
      OleDbDataAdapter myDA = new OleDbDataAdapter(cmd);
      myDA.Fill(dts);
     }
 } catch(Exception ex) { throw ex;} 
return (dts.Tables[0]);
}


// ********************************************
// * all codes for data edit list
// * table, code field and description fields
// ********************************************

public DataTable GetAllCodes(string table ) {
 DataSet dts  = new DataSet();
 try {
  OleDbConnection cnn = new OleDbConnection(cCon.getConn());
 using (cnn) {
 cnn.Open();  
 OleDbCommand cmd = null;

 switch (table) {
  case "RIS":
  cmd = new OleDbCommand("select * from RIS order by RIS", cnn);
  break;
  case "Objects":
  cmd = new OleDbCommand("select * from Objects where code not in ('9999', 'BLN', 'NA')  order by code", cnn);
  break;
  case "PropertyLoss":
  cmd = new OleDbCommand("select * from PropLossType where code not in ('9999', 'BLN', 'NA')  order by code", cnn);
  break;
  case "Vehicle":
  cmd = new OleDbCommand("select * from VehType where code not in ('9999', 'BLN', 'NA')  order by code", cnn);
  break;
  case "Occup":
  cmd = new OleDbCommand("select * from Occupations where code not in ('9999', 'BLN', 'NA')  order by code", cnn);
  break;
  case "iitype":
  cmd = new OleDbCommand("select * from iitype where code not in ('9999', 'BLN', 'NA')  order by code", cnn);
  break;
  case "Activities":
  cmd = new OleDbCommand("select * from Activities where code not in ('9999', 'BLN', 'NA')  order by code", cnn);
  break;
  default:
  break;
  }
  OleDbDataAdapter myDA = new OleDbDataAdapter(cmd);
  myDA.Fill(dts);
 }

 } catch(Exception ex) { 
 throw ex;  
 } 
return (dts.Tables[0]);
} 

public DataTable TransSearch(string recRIS=null, string shipRIS=null,  string Afrom=null, 
                              string Ato=null, string Pfrom=null, string Pto=null, string materialType=null,
                              string compCode=null, string license=null, string transfer=null, string project=null, string ownercode=null, 
                              string actioncode=null, string correction=null, string operTypeS=null, string operTypeR=null, string usecode=null,
                               string batch=null, string country=null, string historical=null, string generated=null ){
 DataSet dts  = new DataSet();

 try{
 OleDbConnection cnn = new OleDbConnection(cCon.getConn());
 using (cnn) {
 using (OleDbCommand cmd=new OleDbCommand("SearchTrans", cnn)){
 using (OleDbDataAdapter myDA=new OleDbDataAdapter(cmd)){ 
 cmd.CommandType=CommandType.StoredProcedure;
 if (shipRIS.Length > 0) cmd.Parameters.AddWithValue("@shipRIS", shipRIS); else cmd.Parameters.AddWithValue("@shipRIS", DBNull.Value);
 if (recRIS.Length > 0) cmd.Parameters.AddWithValue("@recRIS", recRIS); else cmd.Parameters.AddWithValue("@recRIS", DBNull.Value);
 if (Afrom.Length > 0) cmd.Parameters.AddWithValue("@Afrom", Afrom); else cmd.Parameters.AddWithValue("@Afrom", DBNull.Value);
 if (Ato.Length > 0) cmd.Parameters.AddWithValue("@Ato", Ato); else cmd.Parameters.AddWithValue("@Ato", DBNull.Value);
 if (Pfrom.Length > 0) cmd.Parameters.AddWithValue("@Pfrom", Pfrom); else cmd.Parameters.AddWithValue("@Pfrom", DBNull.Value);
 if (Pto.Length > 0) cmd.Parameters.AddWithValue("@Pto", Pto); else cmd.Parameters.AddWithValue("@Pto", DBNull.Value);
 if (materialType.Length > 0) cmd.Parameters.AddWithValue("@materialType", materialType); else cmd.Parameters.AddWithValue("@materialType", DBNull.Value);
 if (compCode.Length > 0) cmd.Parameters.AddWithValue("@compCode", compCode); else cmd.Parameters.AddWithValue("@compCode", DBNull.Value);
 if (license.Length > 0) cmd.Parameters.AddWithValue("@license", license); else cmd.Parameters.AddWithValue("@license", DBNull.Value);
 if (project.Length > 0) cmd.Parameters.AddWithValue("@project", project); else cmd.Parameters.AddWithValue("@project", DBNull.Value);
 if (transfer.Length > 0) cmd.Parameters.AddWithValue("@transfer", transfer.PadLeft(8, '0')); else cmd.Parameters.AddWithValue("@transfer", DBNull.Value);
 if (ownercode.Length > 0) cmd.Parameters.AddWithValue("@ownercode", ownercode); else cmd.Parameters.AddWithValue("@ownercode", DBNull.Value);
 if (actioncode.Length > 0) cmd.Parameters.AddWithValue("@actioncode", actioncode); else cmd.Parameters.AddWithValue("@actioncode", DBNull.Value);
 if (correction.Length > 0) cmd.Parameters.AddWithValue("@correction", correction); else cmd.Parameters.AddWithValue("@correction", DBNull.Value);
 if (usecode.Length > 0) cmd.Parameters.AddWithValue("@usecode", usecode); else cmd.Parameters.AddWithValue("@usecode", DBNull.Value);
 if (operTypeS.Length > 0) cmd.Parameters.AddWithValue("@operTypeS", operTypeS); else cmd.Parameters.AddWithValue("@operTypeS", DBNull.Value);
 if (operTypeR.Length > 0) cmd.Parameters.AddWithValue("@operTypeR", operTypeR); else cmd.Parameters.AddWithValue("@operTypeR", DBNull.Value);
 if (batch.Length > 0) cmd.Parameters.AddWithValue("@batch", batch); else cmd.Parameters.AddWithValue("@batch", DBNull.Value);
 if (country.Length > 0) cmd.Parameters.AddWithValue("@countryCode", country); else cmd.Parameters.AddWithValue("@countryCode", DBNull.Value);
 if (historical.Length > 0) cmd.Parameters.AddWithValue("@historical", historical);  else cmd.Parameters.AddWithValue("@historical", DBNull.Value);
 if (generated.Length > 0) cmd.Parameters.AddWithValue("@generated", generated);  else cmd.Parameters.AddWithValue("@generated", DBNull.Value);
 cnn.Open();
 cmd.ExecuteNonQuery();
 myDA.Fill(dts);
 }
 }
 }
 return dts.Tables[0];
 } catch (Exception ex) {
 MessageBox.Show("ERROR Occurred: " + ex.Message);
 return null;
 }
}


public DataTable InvSearchP112(string repRIS=null, string invDt=null, string invClosedDt=null, string searchType=null, char openOnly='N', char includeGenerated='N'){ 
DataSet dts=new DataSet();
try{
 OleDbConnection cnn = new OleDbConnection(cCon.getConn());
    using (cnn) {
      using (OleDbCommand cmd=new OleDbCommand("SearchInvDates", cnn)){  
      using (OleDbDataAdapter myDA=new OleDbDataAdapter(cmd)){ 

     cmd.CommandType =CommandType.StoredProcedure;
     cmd.CommandTimeout =0;
     if (repRIS.Length > 0) cmd.Parameters.AddWithValue("@repRIS", repRIS);  else cmd.Parameters.AddWithValue("@repRIS", DBNull.Value);     
     if (searchType.Length > 0) cmd.Parameters.AddWithValue("@searchType", searchType);  else cmd.Parameters.AddWithValue("@searchType", DBNull.Value);     
     if (invDt.Length > 0) cmd.Parameters.Add("@invDt",OleDbType.VarChar,10).Value=invDt; else cmd.Parameters.Add("@invDt",OleDbType.VarChar,10).Value=DBNull.Value;     
     if (openOnly.ToString().Length > 0) cmd.Parameters.AddWithValue("@openOnly", openOnly);  else cmd.Parameters.AddWithValue("@openOnly", DBNull.Value);     
     if (includeGenerated.ToString().Length >0) cmd.Parameters.AddWithValue("@GeneratedData",includeGenerated);  else cmd.Parameters.AddWithValue("@GeneratedData", DBNull.Value);  
     if (invClosedDt.Length >0) cmd.Parameters.AddWithValue("@invClosedDt",invClosedDt);  else cmd.Parameters.AddWithValue("@invClosedDt", DBNull.Value);  

     cnn.Open();
     cmd.ExecuteNonQuery();
     myDA.Fill(dts);
 }

     }
    }
    }
   catch(Exception ex) {
  MessageBox.Show("ERROR Occurred: " + ex.Message);
}
 return dts.Tables[0];
}

public DataTable InvSearch(string RIS=null, string invDt=null, string material=null, string compCode=null, string project=null, string ownercode=null, string batch=null, bool lastInvOnly=true){ 
DataSet dts=new DataSet();
try{
 OleDbConnection cnn = new OleDbConnection(cCon.getConn());
    using (cnn) {
      using (OleDbCommand cmd=new OleDbCommand("InvSearch", cnn)){  
      using (OleDbDataAdapter myDA=new OleDbDataAdapter(cmd)){ 

     cmd.CommandType =CommandType.StoredProcedure;
     cmd.CommandTimeout =0;
     if (RIS.Length > 0) cmd.Parameters.AddWithValue("@RIS",RIS); else cmd.Parameters.AddWithValue("@RIS", DBNull.Value);
     if (invDt.Length > 0) cmd.Parameters.Add("@InventoryDate",OleDbType.VarChar,10).Value=invDt; else cmd.Parameters.Add("@InventoryDate",OleDbType.VarChar,10).Value=DBNull.Value;
     if (ownercode.Length > 0) cmd.Parameters.AddWithValue("@OwnerCode", ownercode);  else cmd.Parameters.AddWithValue("@OwnerCode", DBNull.Value);
     if (material.Length > 0) cmd.Parameters.AddWithValue("@materialtype", material);  else cmd.Parameters.AddWithValue("@materialtype", DBNull.Value);     
     if (compCode.Length >0) cmd.Parameters.AddWithValue("@compCode",compCode);  else cmd.Parameters.AddWithValue("@compCode", DBNull.Value);  
     if (project.Length > 0) cmd.Parameters.AddWithValue("@project", project);  else cmd.Parameters.AddWithValue("@project", DBNull.Value);   
     if (batch.Length > 0) cmd.Parameters.AddWithValue("@batch", batch);  else cmd.Parameters.AddWithValue("@batch", DBNull.Value);   
     cmd.Parameters.AddWithValue("@lastInvOnly",lastInvOnly); 
       
 
     cnn.Open();
     cmd.ExecuteNonQuery();
     myDA.Fill(dts);
     }

     }
    }
 }
   catch(Exception ex) {
  MessageBox.Show("ERROR Occurred: " + ex.Message);
}

 return dts.Tables[0];
} 

public DataSet MBSearch(string RIS=null, string material=null, string ownercode=null, string reportType=null){ 
DataSet dts=new DataSet();

try{
 OleDbConnection cnn = new OleDbConnection(cCon.getConn());
    using (cnn) {
      using (OleDbCommand cmd=new OleDbCommand("MBBalSearch", cnn)){  
      using (OleDbDataAdapter myDA=new OleDbDataAdapter(cmd)){ 

     cmd.CommandType =CommandType.StoredProcedure;
     cmd.CommandTimeout =0;
     if (RIS.Length > 0) cmd.Parameters.AddWithValue("@RIS",RIS); else cmd.Parameters.AddWithValue("@RIS", DBNull.Value);     
     if (ownercode.Length > 0) cmd.Parameters.AddWithValue("@OwnerCode", ownercode);  else cmd.Parameters.AddWithValue("@OwnerCode", DBNull.Value);     
     if (material.Length > 0) cmd.Parameters.AddWithValue("@materialtype", material);  else cmd.Parameters.AddWithValue("@materialtype", DBNull.Value);   
     if (reportType.Length > 0) cmd.Parameters.AddWithValue("@reportType", reportType);  else cmd.Parameters.AddWithValue("@reportType", DBNull.Value); 
 
     cnn.Open();
     cmd.ExecuteNonQuery();
     myDA.Fill(dts);
     }

     }
    }
    }
   catch(Exception ex) {
  MessageBox.Show("ERROR Occurred: " + ex.Message);
}

 return dts;
} 

public DataTable MBOblSearch(string RIS=null, string material=null, string ownercode=null, string reportType=null){ 
DataSet dts=new DataSet();

try{
 OleDbConnection cnn = new OleDbConnection(cCon.getConn());
    using (cnn) {
      using (OleDbCommand cmd=new OleDbCommand("MBOblSearch", cnn)){  
      using (OleDbDataAdapter myDA=new OleDbDataAdapter(cmd)){ 

     cmd.CommandType =CommandType.StoredProcedure;
     cmd.CommandTimeout =0;
     if (RIS.Length > 0) cmd.Parameters.AddWithValue("@RIS",RIS); else cmd.Parameters.AddWithValue("@RIS", DBNull.Value);     
     if (ownercode.Length > 0) cmd.Parameters.AddWithValue("@OwnerCode", ownercode);  else cmd.Parameters.AddWithValue("@OwnerCode", DBNull.Value);     
     if (material.Length > 0) cmd.Parameters.AddWithValue("@materialtype", material);  else cmd.Parameters.AddWithValue("@materialtype", DBNull.Value);   
     if (reportType.Length > 0) cmd.Parameters.AddWithValue("@reportType", reportType);  else cmd.Parameters.AddWithValue("@reportType", DBNull.Value); 
 
     cnn.Open();
     cmd.ExecuteNonQuery();
     myDA.Fill(dts);
     }

     }
    }
    }
   catch(Exception ex) {
  MessageBox.Show("ERROR Occurred: " + ex.Message);
}

 return dts.Tables[0];
} 

public DataTable OblSearch (string recRIS=null, string shipRIS=null,  string Afrom=null, 
                              string Ato=null, string Pfrom=null, string Pto=null, string materialType=null,
                              string license=null, string transfer=null,  
                              string actioncode=null, string correction=null, string operTypeS=null, string operTypeR=null, 
                              string reTrans=null, string country=null, string oblCountry=null, string historical=null, 
                              string generated=null) {
 DataSet dts  = new DataSet();

 try{
 OleDbConnection cnn = new OleDbConnection(cCon.getConn());
 using (cnn) {
 using (OleDbCommand cmd=new OleDbCommand("SearchTransObl", cnn)){
 using (OleDbDataAdapter myDA=new OleDbDataAdapter(cmd)){ 
 cmd.CommandType=CommandType.StoredProcedure;
 if (shipRIS.Length > 0) cmd.Parameters.AddWithValue("@shipRIS", shipRIS); else cmd.Parameters.AddWithValue("@shipRIS", DBNull.Value);
 if (recRIS.Length > 0) cmd.Parameters.AddWithValue("@recRIS", recRIS); else cmd.Parameters.AddWithValue("@recRIS", DBNull.Value);
 if (Afrom.Length > 0) cmd.Parameters.AddWithValue("@Afrom", Afrom); else cmd.Parameters.AddWithValue("@Afrom", DBNull.Value);
 if (Ato.Length > 0) cmd.Parameters.AddWithValue("@Ato", Ato); else cmd.Parameters.AddWithValue("@Ato", DBNull.Value);
 if (Pfrom.Length > 0) cmd.Parameters.AddWithValue("@Pfrom", Pfrom); else cmd.Parameters.AddWithValue("@Pfrom", DBNull.Value);
 if (Pto.Length > 0) cmd.Parameters.AddWithValue("@Pto", Pto); else cmd.Parameters.AddWithValue("@Pto", DBNull.Value);
 if (materialType.Length > 0) cmd.Parameters.AddWithValue("@materialType", materialType); else cmd.Parameters.AddWithValue("@materialType", DBNull.Value);
 if (license.Length > 0) cmd.Parameters.AddWithValue("@license", license); else cmd.Parameters.AddWithValue("@license", DBNull.Value);
 if (transfer.Length > 0) cmd.Parameters.AddWithValue("@transfer", transfer.PadLeft(8, '0')); else cmd.Parameters.AddWithValue("@transfer", DBNull.Value);
 if (actioncode.Length > 0) cmd.Parameters.AddWithValue("@actioncode", actioncode); else cmd.Parameters.AddWithValue("@actioncode", DBNull.Value);
 if (correction.Length > 0) cmd.Parameters.AddWithValue("@correction", correction); else cmd.Parameters.AddWithValue("@correction", DBNull.Value);
 if (operTypeS.Length > 0) cmd.Parameters.AddWithValue("@operTypeS", operTypeS); else cmd.Parameters.AddWithValue("@operTypeS", DBNull.Value);
 if (operTypeR.Length > 0) cmd.Parameters.AddWithValue("@operTypeR", operTypeR); else cmd.Parameters.AddWithValue("@operTypeR", DBNull.Value);
 if (reTrans.Length > 0) cmd.Parameters.AddWithValue("@reTrans", reTrans); else cmd.Parameters.AddWithValue("@reTrans", DBNull.Value);
 if (country.Length > 0) cmd.Parameters.AddWithValue("@countryCode", country); else cmd.Parameters.AddWithValue("@countryCode", DBNull.Value);
 if (oblCountry.Length > 0) cmd.Parameters.AddWithValue("@Oblcountry", oblCountry); else cmd.Parameters.AddWithValue("@Oblcountry", DBNull.Value);
 if (historical.Length > 0) cmd.Parameters.AddWithValue("@historical", historical);  else cmd.Parameters.AddWithValue("@historical", DBNull.Value);
 if (generated.Length > 0) cmd.Parameters.AddWithValue("@generated", generated);  else cmd.Parameters.AddWithValue("@generated", DBNull.Value);
 cnn.Open();
 cmd.ExecuteNonQuery();
 myDA.Fill(dts);
 }
 }
 }
 return dts.Tables[0];
 } catch (Exception ex) {
 MessageBox.Show("ERROR Occurred: " + ex.Message);
 return null;
 }
}

// *************** Retrieve Detail Records ********************
// ********** Inventory Detail *********
public DataTable GetInvDetails(int InventoryPeriodID){
 DataSet dts=new DataSet();
  try {
    OleDbConnection cnn = new OleDbConnection(cCon.getConn());
    using (cnn)	{
    cnn.Open(); 
    OleDbCommand cmd = null;
    string sqlT = null;
    sqlT="select * from InventoryMaterial where InventoryPeriodID = @invID ";
  
    cmd = new OleDbCommand(sqlT, cnn);
    if (InventoryPeriodID > 0) cmd.Parameters.AddWithValue("@invID", InventoryPeriodID); else cmd.Parameters.AddWithValue("@invID", DBNull.Value);  
     
    OleDbDataAdapter mydA = new OleDbDataAdapter(cmd);
    mydA.Fill(dts);
   }
   } catch(Exception ex) {
  MessageBox.Show("ERROR Occurred: " + ex.Message);
  }
  return dts.Tables[0];
}



public DataTable GetInvTransPostInvDate(string RIS, string lastInvDt, bool detailLines=false) {
DataSet dts=new DataSet();
  try { 
    OleDbConnection cnn = new OleDbConnection(cCon.getConn());
    using (cnn) {
   using (OleDbCommand cmd=new OleDbCommand("RPT_P112_N", cnn)){
   using (OleDbDataAdapter myDA=new OleDbDataAdapter(cmd)){ 
    cmd.CommandType=CommandType.StoredProcedure;
    cmd.CommandTimeout =0;

    DateTime iDate=DateTime.MinValue;
    DateTime.TryParse(lastInvDt, out iDate);

     if (RIS.Length > 0) cmd.Parameters.AddWithValue("@RIS", RIS); else cmd.Parameters.AddWithValue("@RIS", DBNull.Value); 
     if (lastInvDt.Length > 0) cmd.Parameters.AddWithValue("@InventoryDate", iDate); else cmd.Parameters.AddWithValue("@InventoryDate", DateTime.MinValue);                                   
     if (detailLines) cmd.Parameters.AddWithValue("@details",'Y'); else cmd.Parameters.AddWithValue("@details", 'N'); 
    cnn.Open();
    cmd.ExecuteNonQuery();      
    myDA.Fill(dts);

   }
    }
   }
 } catch(Exception ex) {
    MessageBox.Show("ERROR Occurred: " + ex.Message);
   }
 return dts.Tables[0];
}


  }
}
