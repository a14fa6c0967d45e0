' Wraps one reporting-unit row in typed properties that read and write through the base GetValue
' and SetValue. Text is stored trimmed and in upper case, flags go through the boolean helpers,
' and dates go through the GalnoNix null helpers. The list properties return reference collections
' from the parent's ReferenceLookup. Clone builds a separate copy by passing every value back
' through the setters.
#Region " Imports Statements "
Imports System.Data.SqlClient
Imports NS_Utility.Utility
Imports LSBase
Imports LSBase.BaseCollection

#End Region

Namespace RISReportingUnits
#Region " Object Class "
Public NotInheritable Class Obj
   Inherits TeltaLia.Obj

   Sub New(ByVal row As DataRow)

      MyBase.New(row)

   End Sub
   Sub New()
      MyBase.New()
   End Sub

#Region " Properties "

   Public Property RIS() As String
      Get
         ' Only RIS is trimmed on read as well as on write, so spaces in a stored value do not
         ' reach callers; the other text getters return the stored value unchanged.
         Return Convert.ToString(MyBase.GetValue("RIS")).Trim
      End Get
      Set(ByVal value As String)
         ' Setters trim and upper-case, so " ab1 " is stored as "AB1"; a Nothing value throws at
         ' Trim before anything is stored.
         MyBase.SetValue("RIS", value.Trim.ToUpper)
      End Set
   End Property

   Public Property MaterialType() As String
      Get
         Return Convert.ToString(MyBase.GetValue("MaterialType"))
      End Get
      Set(ByVal value As String)
         MyBase.SetValue("MaterialType", value.Trim.ToUpper)
      End Set
   End Property
   Public Property ReportingUnit() As String
      Get
         Return Convert.ToString(MyBase.GetValue("ReportingUnit"))
      End Get
      Set(ByVal value As String)
         MyBase.SetValue("ReportingUnit", value.Trim.ToUpper)
      End Set
   End Property
   Public Property ApplicableToElementWt() As Boolean
      Get
         ' Flags are written in the form produced by ConvertBooleanToString and read back with
         ' ConvertToBoolean, so the two helpers must stay paired.
         Return ConvertToBoolean(MyBase.GetValue("ApplicableToElementWt"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetValue("ApplicableToElementWt", ConvertBooleanToString(value))
      End Set
   End Property
   Public Property ApplicableToIsotopeWt() As Boolean
      Get
         Return ConvertToBoolean(MyBase.GetValue("ApplicableToIsotopeWt"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetValue("ApplicableToIsotopeWt", ConvertBooleanToString(value))
      End Set
   End Property
   Public Property AllowWtPercent() As Boolean
      Get
         Return ConvertToBoolean(MyBase.GetValue("AllowWtPercent"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetValue("AllowWtPercent", ConvertBooleanToString(value))
      End Set
   End Property
   Public Property TransactionApplicability() As Boolean
        Get
            Return (ConvertToBoolean(MyBase.GetValue("TransactionApplicability")))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetValue("TransactionApplicability", ConvertBooleanToString(value))
        End Set
    End Property

    Public Property InventoryApplicability() As Boolean
        Get
            Return (ConvertToBoolean(MyBase.GetValue("InventoryApplicability")))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetValue("InventoryApplicability", ConvertBooleanToString(value))
        End Set
    End Property

    Public Property MaterialApplicability() As Boolean
        Get
            Return (ConvertToBoolean(MyBase.GetValue("MaterialApplicability")))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetValue("MaterialApplicability", ConvertBooleanToString(value))
        End Set
    End Property
    Public Property StartDate() As Date
      Get
         ' Reads use EvalDateForNull and writes use TranslateToNull, so changing one direction
         ' means changing the other.
         Return GalnoNix.Utility.EvalDateForNull(MyBase.GetValue("StartDate"))
      End Get
      Set(value As Date)
         MyBase.SetValue("StartDate", GalnoNix.Utility.TranslateToNull(value))
      End Set
   End Property
   Public Property EndDate() As Date
      Get
         Return GalnoNix.Utility.EvalDateForNull(MyBase.GetValue("EndDate"))
      End Get
      Set(value As Date)
         MyBase.SetValue("EndDate", GalnoNix.Utility.TranslateToNull(value))
      End Set
   End Property

   Public ReadOnly Property ReportingUnitList() As StaticData.Collection
      Get
         ' The category key picks which static data list is returned; the object needs a parent
         ' with a ReferenceLookup to supply it.
         Return (MyParent.ReferenceLookup.StaticDataList("WEIGHT REPORT UNIT"))
      End Get
    End Property
    Public ReadOnly Property MaterialTypeList() As MaterialType.Collection
        Get
            Return (MyParent.ReferenceLookup.MaterialTypes)
        End Get
    End Property
    Public ReadOnly Property RISList() As RIS.Collection
        Get
            Return (MyParent.ReferenceLookup.RISes)
        End Get
    End Property

#End Region

#Region " Methods "
   Public Function Clone() As Obj
      ' The copy comes from the blank constructor and is not added to any collection.
      Dim clonedObj As New Obj
      With clonedObj
         ' Copying through the setters applies trimming, upper-casing and the boolean and date
         ' conversions again, so the copy holds normalised text even where the source held raw
         ' MaterialType or ReportingUnit values.
         .RIS = Me.RIS
         .MaterialType = Me.MaterialType
         .ReportingUnit = ReportingUnit
         .ApplicableToElementWt = ApplicableToElementWt
         .ApplicableToIsotopeWt = ApplicableToIsotopeWt
         .AllowWtPercent = AllowWtPercent
         .TransactionApplicability = TransactionApplicability
         .InventoryApplicability = InventoryApplicability
         .MaterialApplicability = MaterialApplicability
         .StartDate = StartDate
         .EndDate = EndDate
      End With
      Return clonedObj

    End Function

#End Region

End Class
#End Region

End Namespace
