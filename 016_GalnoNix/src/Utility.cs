/*
 * Shared constants, settings read from the application config file and static helpers that convert
 * between application values and database values or parse small text formats. TranslateToNull
 * turns each type's empty sentinel into DBNull, and the Eval*ForNull methods turn DBNull back into
 * the same sentinels, so the EMPTY* fields link both directions. ParseFilterString and
 * ParseSortString split strings built with the delimiter constants into two-column arrays.
 * TranslateWhereClauseToFilter rewrites a simple WHERE clause into the "field:value" form that
 * ParseFilterString reads.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Configuration;
using System.Security.Principal;

namespace GalnoNix
{
	public class Utility
	{
		public const string DATASIGNATURE = "DataSignature";
		public const string DATAFILEEXTENSION = "Data.xml";
		public const string DEFAULTAPPNAME = "LANMAS";
		public const int DEFAULTCOMMANDTIMEOUT = 180;
		public const char FILTERDELIMITER = ':';
		public const char FILTERSEPARATOR = ';';
		public const int INVALIDXACID = 0;
		public const int MAXCOMBOITEMS = 15;
		public const char SORTDELIMITER = ' ';
		public const string SORTDIRECTIONASCENDING = "ASC";
		public const string SORTDIRECTIONDESCENDING = "DESC";
		public const char SORTSEPARATOR = ',';
		public const string BASECONFIGDEFAULTNAME = "LSBase.dll.config";
		public const string BUSINESSLOGICCONFIGDEFAULTNAME = "LSBusinessLogic.dll.config";
		public const string BUSINESSLOGICNAME = "LSBusinessLogic.BusinessLogic";
		public const string DATALOGICNAME = "LSDataLogic.DataLogic";

		/// <summary>
		/// Every static field is set once, when the type is first used, so USERNAME holds the
		/// identity of the process at that moment.
		/// </summary>
		public static string USERNAME = WindowsIdentity.GetCurrent().Name;
		/// <summary>
		/// These sentinels are mutable, and changing one changes both what TranslateToNull maps to
		/// DBNull and what the Eval*ForNull methods return.
		/// </summary>
		public static DateTime EMPTYDATE = DateTime.MinValue;
		public static decimal EMPTYDECIMAL = 0m;
		public static double EMPTYDOUBLE = 0d;
		public static int EMPTYINT = 0;
		public static string EMPTYSTRING = string.Empty;
		public static readonly DateTime MINIMUMDATE = new DateTime(1753, 1, 1);

		/// <summary>
		/// AppSettings gives null for a missing key, and concatenating null leaves just the file
		/// name. Because the values are joined with plain concatenation, each location must already
		/// end with a path separator.
		/// </summary>
		public static string BASECONFIG = ConfigurationManager.AppSettings["LSBaseConfigLocation"];
		public static string BUSINESSLOGICCONFIG = ConfigurationManager.AppSettings["LSBusinessLogicConfigLocation"];
		public static string BUSINESSLOGICDLLLOCATION = ConfigurationManager.AppSettings["LSBusinessLogicDLLLocation"];
		public static string BUSINESSLOGICDLLNAME = BUSINESSLOGICDLLLOCATION + "LSBusinessLogic.dll";
		public static string DATALOGICDLLLOCATION = ConfigurationManager.AppSettings["LSDataLogicDLLLocation"];
		public static string DATALOGICDLLNAME = DATALOGICDLLLOCATION + "LSDataLogic.dll";
		public static string HELPCONTEXTLOCATION = ConfigurationManager.AppSettings["HelpContextLocation"];
		public static string LANMASSTYLESHEETLOCATION = ConfigurationManager.AppSettings["LANMASStyleSheetLocation"];
		public static string LANMASPRINTTEMPLATEFULLPATH = LANMASSTYLESHEETLOCATION + "MCPrintX.htm";
		public static string LANMASUDLLOCATION = ConfigurationManager.AppSettings["LANMASUDLLocation"];
		public static string LANMASUDL = LANMASUDLLOCATION + "LANMAS.udl";

		public enum TreeDragType : byte
		{
			RedX = 6,
			DragFolder = 7
		}

		public enum TreeNodeIconType : byte
		{
			/// <summary>
			/// Values are implicit, from Closed = 0 to Group = 5, so reordering the members
			/// renumbers them.
			/// </summary>
			Closed,
			Leaf,
			ElemIso,
			Pack,
			User,
			Group
		}

		/// <summary>
		/// Picks a case by the upper-cased runtime type name. A Byte, DateTime, Decimal, Double,
		/// Int32 or String equal to its EMPTY* sentinel becomes DBNull, so 0.00m gives DBNull and 5
		/// is returned as 5. Types not listed, such as Int64, pass through unchanged, and null
		/// gives DBNull.
		/// </summary>
		public static object TranslateToNull(object Value)
		{
			string typeName = (Value == null) ? "" : Value.GetType().Name.ToUpper();
			if (Operators.CompareString(typeName, "BYTE", TextCompare: false) == 0)
			{
				if (Convert.ToByte(Value) == 0)
				{
					return DBNull.Value;
				}
			}
			else if (Operators.CompareString(typeName, "DATETIME", TextCompare: false) == 0)
			{
				if (DateTime.Compare(Convert.ToDateTime(Value), EMPTYDATE) == 0)
				{
					return DBNull.Value;
				}
			}
			else if (Operators.CompareString(typeName, "DECIMAL", TextCompare: false) == 0)
			{
				if (decimal.Compare(Convert.ToDecimal(Value), EMPTYDECIMAL) == 0)
				{
					return DBNull.Value;
				}
			}
			else if (Operators.CompareString(typeName, "DOUBLE", TextCompare: false) == 0)
			{
				if (Convert.ToDouble(Value) == EMPTYDOUBLE)
				{
					return DBNull.Value;
				}
			}
			else if (Operators.CompareString(typeName, "INT32", TextCompare: false) == 0)
			{
				if (Convert.ToInt32(Value) == EMPTYINT)
				{
					return DBNull.Value;
				}
			}
			else if (Operators.CompareString(typeName, "STRING", TextCompare: false) == 0)
			{
				if (Operators.CompareString(Convert.ToString(Value), EMPTYSTRING, TextCompare: false) == 0)
				{
					return DBNull.Value;
				}
			}
			else if (Value == null)
			{
				return DBNull.Value;
			}
			return Value;
		}

		public static void FilterStringPieces(string filterString, ref string fieldName, ref string matchValue)
		{
			// Only the first ':' splits, so "Time:10:30" gives field "Time" and value "10:30".
			// With no ':' the index is -1 and Substring throws.
			int delimiterIndex = filterString.IndexOf(FILTERDELIMITER);
			fieldName = filterString.Substring(0, delimiterIndex);
			matchValue = filterString.Substring(delimiterIndex + 1);
		}

		public static void FilterStringPieces(string filterString, ref string matchValue)
		{
			// With no ':' the index is -1, so matchValue becomes the whole string.
			int delimiterIndex = filterString.IndexOf(FILTERDELIMITER);
			matchValue = filterString.Substring(delimiterIndex + 1);
		}

		public static void ParseFilterString(string filterString, ref string[,] parsedArray)
		{
			string matchValue = "";
			string fieldName = "";
			// Example: "A:1; B:2" gives rows {"A","1"} and {"B","2"} after trimming. An entry
			// without ':', such as the empty one left by a trailing ';', makes FilterStringPieces
			// throw.
			string[] filters = filterString.Split(FILTERSEPARATOR);
			parsedArray = new string[filters.Length, 2];
			int upperBound = Information.UBound(parsedArray, 1);
			for (int i = 0; i <= upperBound; i = checked(i + 1))
			{
				filters[i] = filters[i].Trim();
				FilterStringPieces(filters[i], ref fieldName, ref matchValue);
				parsedArray[i, 0] = fieldName;
				parsedArray[i, 1] = matchValue;
			}
		}

		public static void ParseSortString(string sortString, ref string[,] parsedArray)
		{
			string[] sorts = sortString.Split(SORTSEPARATOR);
			parsedArray = new string[sorts.Length, 2];
			int upperBound = Information.UBound(parsedArray, 1);
			for (int i = 0; i <= upperBound; i = checked(i + 1))
			{
				string[] sortParts = sorts[i].Trim().Split(SORTDELIMITER);
				// A part with no second word defaults to ASC. Any second word is upper-cased
				// without checking, so "Name, Age desc" gives {"Name","ASC"} and {"Age","DESC"}.
				string direction = (checked(sortParts.Length - 1) != 0) ? sortParts[1].ToUpper().Trim() : SORTDIRECTIONASCENDING;
				parsedArray[i, 0] = sortParts[0];
				parsedArray[i, 1] = direction;
			}
		}

		public static string RemoveTrailing(string inputString, string trailingCharacter)
		{
			// Removes a single occurrence, so "a,," with "," gives "a,".
			if (inputString.EndsWith(trailingCharacter))
			{
				return inputString.Substring(0, checked(inputString.Length - trailingCharacter.Length));
			}
			return inputString;
		}

		public static string StringBetween(string inputString, string firstString, string secondString)
		{
			try
			{
				// Example: "x[abc]y" with "[" and "]" gives start 2, end 5 and length 3, so "abc".
				// When the second string is not found, the length is negative, Substring throws
				// and the catch returns "".
				return checked(inputString.Substring(inputString.IndexOf(firstString) + firstString.Length, inputString.IndexOf(secondString, inputString.IndexOf(firstString) + firstString.Length) - (inputString.IndexOf(firstString) + firstString.Length)));
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
				return "";
			}
		}

		public static string TranslateWhereClauseToFilter(string whereClause)
		{
			string filter = "";
			if (whereClause.Length != 0)
			{
				whereClause = whereClause.Replace("'", "");
				// This is case-sensitive and matches " In (" only, and that branch is taken
				// before '=' is checked.
				if (whereClause.IndexOf(" In (") >= 0)
				{
					// Example: "Code In ('A','B')" loses its quotes, becomes "Code:#A,B)", and
					// then its last character is dropped, giving "Code:#A,B".
					filter = whereClause.Replace(" In (", ":#");
					filter = filter.Remove(checked(filter.Length - 1), 1);
				}
				else if (whereClause.IndexOf('=') >= 0)
				{
					filter = whereClause.Replace(" = ", ":");
				}
				else if (whereClause.IndexOf("<>") >= 0)
				{
					filter = whereClause.Replace(" <> ", ":");
				}
			}
			return filter;
		}

		public static string ConvertBooleanToString(bool Value)
		{
			if (Value)
			{
				return "Y";
			}
			return "N";
		}

		public static bool ConvertToBoolean(object Value)
		{
			// "Y", "y" and "Yes" all give true. Convert.ToString of null gives "", so null gives
			// false.
			if (Convert.ToString(Value).ToUpper().StartsWith("Y"))
			{
				return true;
			}
			return false;
		}

		public static DateTime EvalDateForNull(object Value)
		{
			// Pairs with TranslateToNull: a DBNull read back gives the same sentinel that was
			// written as DBNull.
			if (Information.IsDBNull(Value))
			{
				return EMPTYDATE;
			}
			return Convert.ToDateTime(Value);
		}

		public static decimal EvalDecimalForNull(object Value)
		{
			if (Information.IsDBNull(Value))
			{
				return EMPTYDECIMAL;
			}
			return Convert.ToDecimal(Value);
		}

		public static double EvalDoubleForNull(object Value)
		{
			if (Information.IsDBNull(Value))
			{
				return EMPTYDOUBLE;
			}
			return Convert.ToDouble(Value);
		}

		public static int EvalIntForNull(object Value)
		{
			if (Information.IsDBNull(Value))
			{
				return EMPTYINT;
			}
			return Convert.ToInt32(Value);
		}

		public static string EvalStringForNull(object Value)
		{
			if (Information.IsDBNull(Value))
			{
				return EMPTYSTRING;
			}
			return Convert.ToString(Value);
		}
	}
}
