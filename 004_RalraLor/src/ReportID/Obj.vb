' Wraps one ReportID row in typed properties on top of TeltaLia.Obj: each getter reads a named
' field through GetValue and converts it with Convert or ConvertToBoolean, and each setter
' normalises the value before passing it to SetValue. Text setters trim their input, and all of
' them except Comments also uppercase it. Booleans are written through ConvertBooleanToString, so
' the stored form depends on that helper and must stay paired with ConvertToBoolean. The object
' also builds its child ReportIDParameters collection on first use, from the parent collection's
' audit flag, errors and data set, and cascades Delete and UnDelete to it.
Imports RalraLor.TeltaLia
Imports NS_Utility.Utility
Imports GalnoNix

Namespace ReportID
Public Class Obj
	Inherits TeltaLia.Obj

	''' <summary>
	''' Wraps an existing DataRow, such as one the owning collection loads.
	''' </summary>
	Sub New(ByVal row as system.data.datarow)
		MyBase.new(row)
	End Sub
	
	''' <summary>
	''' Creates an object with no row supplied, leaving row handling to the base constructor.
	''' </summary>
	Sub New()
		MyBase.new
	End Sub
	
	
''' <summary>
''' The child parameters collection filters on this key in its ParentCriteria and copies it into new
''' rows in AddDefault, so changing it affects which parameters belong to the report.
''' </summary>
Public Property ReportKeyID As Int32
	Get
		Return convert.ToInt32(GetValue("ReportKeyID"))
	End Get
	Set
		SetValue("ReportKeyID", Value)
	End Set
End Property 
Public Property ReportID As String
	Get
		Return convert.ToString(GetValue("ReportID"))
	End Get
	Set
		' Setters call Value.Trim, so Nothing cannot be assigned and an empty string must be used
		' instead; for example "  ab12 " is stored as "AB12".
		SetValue("ReportID", Value.Trim.ToUpper)
	End Set
End Property 
Public Property FacilityLevel As Boolean
	Get
		' The value is read back through ConvertToBoolean, so whatever ConvertBooleanToString
		' writes in the setter must be something that helper recognises.
		Return ConvertToBoolean(GetValue("FacilityLevel"))
	End Get
	Set
		SetValue("FacilityLevel", ConvertBooleanToString(Value))
	End Set
End Property 
Public Property OperationLevel As Boolean
	Get
		Return ConvertToBoolean(GetValue("OperationLevel"))
	End Get
	Set
		SetValue("OperationLevel", ConvertBooleanToString(Value))
	End Set
End Property
Public Property Financial As Boolean
	Get
		Return ConvertToBoolean(GetValue("Financial"))
	End Get
	Set
		SetValue("Financial", ConvertBooleanToString(Value))
	End Set
End Property
Public Property HeadquartersLevel As Boolean
	Get
		Return ConvertToBoolean(GetValue("HeadquartersLevel"))
	End Get
	Set
		SetValue("HeadquartersLevel", ConvertBooleanToString(Value))
	End Set
End Property
Public Property RegionalLevel As Boolean
	Get
		Return ConvertToBoolean(GetValue("RegionalLevel"))
	End Get
	Set
		SetValue("RegionalLevel", ConvertBooleanToString(Value))
	End Set
End Property
Public Property ReportTitle1 As String
	Get
		Return convert.ToString(GetValue("ReportTitle1"))
	End Get
	Set
		SetValue("ReportTitle1", Value.Trim.ToUpper)
	End Set
End Property
Public Property ReportTitle2 As String
	Get
		Return convert.ToString(GetValue("ReportTitle2"))
	End Get
	Set
		SetValue("ReportTitle2", Value.Trim.ToUpper)
	End Set
End Property
Public Property ReportTitle3 As String
	Get
		Return convert.ToString(GetValue("ReportTitle3"))
	End Get
	Set
		SetValue("ReportTitle3", Value.Trim.ToUpper)
	End Set
End Property
Public Property ReportTitle4 As String
	Get
		Return convert.ToString(GetValue("ReportTitle4"))
	End Get
	Set
		SetValue("ReportTitle4", Value.Trim.ToUpper)
	End Set
End Property
Public Property PageTitle1 As String
	Get
		Return convert.ToString(GetValue("PageTitle1"))
	End Get
	Set
		SetValue("PageTitle1", Value.Trim.ToUpper)
	End Set
End Property
Public Property PageTitle2 As String
	Get
		Return convert.ToString(GetValue("PageTitle2"))
	End Get
	Set
		SetValue("PageTitle2", Value.Trim.ToUpper)
	End Set
End Property
Public Property PageTitle3 As String
	Get
		Return convert.ToString(GetValue("PageTitle3"))
	End Get
	Set
		SetValue("PageTitle3", Value.Trim.ToUpper)
	End Set
End Property
Public Property PageTitle4 As String
	Get
		Return convert.ToString(GetValue("PageTitle4"))
	End Get
	Set
		SetValue("PageTitle4", Value.Trim.ToUpper)
	End Set
End Property
Public Property Form As String
	Get
		Return convert.ToString(GetValue("Form"))
	End Get
	Set
		SetValue("Form", Value.Trim.ToUpper)
	End Set
End Property
Public Property Name As String
	Get
		Return convert.ToString(GetValue("Name"))
	End Get
	Set
		SetValue("Name", Value.Trim.ToUpper)
	End Set
End Property
Public Property LeadName As String
	Get
		Return convert.ToString(GetValue("LeadName"))
	End Get
	Set
		SetValue("LeadName", Value.Trim.ToUpper)
	End Set
End Property
Public Property ParameterString As String
	Get
		Return convert.ToString(GetValue("ParameterString"))
	End Get
	Set
		SetValue("ParameterString", Value.Trim.ToUpper)
	End Set
End Property
Public Property ReportCat As Int32
	Get
		Return convert.ToInt32(GetValue("ReportCat"))
	End Get
	Set
		' Unlike ReportKeyID, ProgramMod and ReportCount, this stores the number as text, for
		' example 7 becomes "7", and the getter turns it back into an Int32 with Convert.ToInt32.
		SetValue("ReportCat", Value.ToString)
	End Set
End Property
Public Property ProgrammingStarted As Boolean
	Get
		Return ConvertToBoolean(GetValue("ProgrammingStarted"))
	End Get
	Set
		SetValue("ProgrammingStarted", ConvertBooleanToString(Value))
	End Set
End Property
Public Property ProgrammingComplete As Boolean
	Get
		Return ConvertToBoolean(GetValue("ProgrammingComplete"))
	End Get
	Set
		SetValue("ProgrammingComplete", ConvertBooleanToString(Value))
	End Set
End Property
Public Property testing As Boolean
	Get
		Return ConvertToBoolean(GetValue("testing"))
	End Get
	Set
		SetValue("testing", ConvertBooleanToString(Value))
	End Set
End Property
Public Property Complete As Boolean
	Get
		Return ConvertToBoolean(GetValue("Complete"))
	End Get
	Set
		SetValue("Complete", ConvertBooleanToString(Value))
	End Set
End Property
Public Property Comments As String
	Get
		Return convert.ToString(GetValue("Comments"))
	End Get
	Set
		' Comments is only trimmed, so unlike the other text fields its case is kept as entered.
		SetValue("Comments", Value.Trim)
	End Set
End Property
Public Property IntInclude As Boolean
	Get
		return ConvertToBoolean(GetValue("IntInclude"))
	End Get
	set
		SetValue("IntInclude",ConvertBooleanToString(Value))
	End Set
End Property
Public Property ClassifyBy As String
	Get
		Return convert.ToString(GetValue("ClassifyBy"))
	End Get
	Set
		SetValue("ClassifyBy", Value.Trim.ToUpper)
	End Set
End Property
Public Property ProgramMod As Int32
	Get
		Return convert.ToInt32(GetValue("ProgramMod"))
	End Get
	Set
		' The Int32 is passed to SetValue unchanged, with no text conversion.
		SetValue("ProgramMod", Value)
	End Set
End Property
Public Property Priority As String
	Get
		Return convert.ToString(GetValue("Priority"))
	End Get
	Set
		SetValue("Priority", Value.Trim.ToUpper)
	End Set
End Property
Public Property Programmer As String
	Get
		Return convert.ToString(GetValue("Programmer"))
	End Get
	Set
		SetValue("Programmer", Value.Trim.ToUpper)
	End Set
End Property
Public Property ClassificationStatus As String
	Get
		Return convert.ToString(GetValue("ClassificationStatus"))
	End Get
	Set
		SetValue("ClassificationStatus", Value.Trim.ToUpper)
	End Set
End Property
Public Property ReportCount As Int32
	Get
		Return convert.ToInt32(GetValue("ReportCount"))
	End Get
	Set
		SetValue("ReportCount", Value)
	End Set
End Property
Public Property ADCMethod As String
	Get
		Return convert.ToString(GetValue("ADCMethod"))
	End Get
	Set
		SetValue("ADCMethod", Value.Trim.ToUpper)
	End Set
End Property
Public Property ADCChangeDate As Date
	Get
		' Reads and writes both go through the GalnoNix null helpers, so a change to one side needs
		' the matching change on the other.
		Return GalnoNix.Utility.EvalDateForNull(GetValue("ADCChangeDate"))
	End Get
	Set
		SetValue("ADCChangeDate", GalnoNix.Utility.TranslateToNull(Value))
	End Set
End Property
Public Property ForceClassification As String
	Get
		Return convert.ToString(GetValue("ForceClassification"))
	End Get
	Set
		SetValue("ForceClassification", Value.Trim.ToUpper)
	End Set
End Property
Public Property CostReport As boolean
	Get
		Return ConvertToBoolean(GetValue("CostReport"))
	End Get
	Set
		SetValue("CostReport", ConvertBooleanToString(Value))
	End Set
End Property
Public Property MaterialManagementReport As boolean
	Get
		Return ConvertToBoolean(GetValue("MaterialManagementReport"))
	End Get
	Set
		SetValue("MaterialManagementReport", ConvertBooleanToString(Value))
	End Set
End Property
Public Property TransactionClassification As boolean
	Get
		Return ConvertToBoolean(GetValue("TransactionClassification"))
	End Get
	Set
		SetValue("TransactionClassification", ConvertBooleanToString(Value))
	End Set
End Property
Public Property InventoryClassification As boolean
	Get
		Return ConvertToBoolean(GetValue("InventoryClassification"))
	End Get
	Set
		SetValue("InventoryClassification", ConvertBooleanToString(Value))
	End Set
End Property
Public Property MaterialBalanceClassification As boolean
	Get
		Return ConvertToBoolean(GetValue("MaterialBalanceClassification"))
	End Get
	Set
		SetValue("MaterialBalanceClassification", ConvertBooleanToString(Value))
	End Set
End Property
Public Property ProcedureName As String
	Get
		Return convert.ToString(GetValue("ProcedureName"))
	End Get
	Set
		SetValue("ProcedureName", Value.Trim.ToUpper)
	End Set
End Property
Public Property StyleSheetName As String
	Get
		Return convert.ToString(GetValue("StyleSheetName"))
	End Get
	Set
		SetValue("StyleSheetName", Value.Trim.ToUpper)
	End Set
End Property

''' <summary>
''' Stays Nothing until ReportIDParameters is first read, and is then reused for the life of this
''' object.
''' </summary>
Private mvarReportIDParameters As RalraLor.ReportIDParameters.Collection

	''' <summary>
	''' Built on first read, and the order of steps matters. ParentCriteria returns only the base
	''' criteria until ParentObject is set, so ParentObject is set before SetFilterCriteria and
	''' Refresh run. AssignDataSet gives the collection the parent's data before it refreshes.
	''' </summary>
	Public ReadOnly Property ReportIDParameters() As RalraLor.ReportIDParameters.Collection
		Get
			If mvarReportIDParameters Is Nothing Then
				' Passing the parent's audit flag makes ParentCriteria choose the KeyFields LIKE
				' match instead of a plain ReportKeyID comparison.
				mvarReportIDParameters = New RalraLor.ReportIDParameters.Collection(MyParent.AUDIT_FLAG)
				With mvarReportIDParameters
					' Shares the parent collection's Errors object, so errors raised by the child
					' collection are recorded in the same place.
					.Errors = MyParent.Errors
					.ParentObject = Me
					.AssignDataSet(MyParent.Data)
					.SetFilterCriteria()
					.Refresh(False)
				End With
			End If
			' Later reads return this same instance and do not refresh it again.
			Return mvarReportIDParameters
		End Get
	End Property

''' <summary>
''' The row is deleted first, then its parameters. Going through the property loads the child
''' collection if it has not been read yet, so the parameters are deleted even when nobody has
''' viewed them.
''' </summary>
Public overrides Sub Delete()
	MyBase.Delete()
	reportidParameters.Delete()
End Sub

''' <summary>
''' Mirrors Delete: the row is restored first, then its parameter rows.
''' </summary>
Public overrides Sub UnDelete()
	MyBase.UnDelete()
	reportidParameters.UnDelete()
End Sub


End Class
End Namespace
