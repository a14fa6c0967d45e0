' Maps ComLink741Material rows to typed objects grouped under one ComLink741Header object. The
' collection narrows its rows to those matching both the header's HeaderId and its VersionID, and
' copies those two keys into each new row. It reuses the reference lookup that the header's own
' collection holds when that can be reached. Each Obj exposes its columns with text stored trimmed
' and upper-cased, and offers reference lists from that shared lookup. The header object creates
' this collection and calls its Delete and UnDelete, along with each row's SetNonEditable and
' SetEditable.
Imports System.Data
Imports ObvoTix.Base
Imports GalnoNix
Imports LSInterface
Imports TelmeNo
Imports System
Imports NS_Utility
Imports NS_Interface
Imports NS_Base

Namespace ComLink741Material
    Public Class Collection
        Inherits NSBase.NSBaseCollection

#Region "Class Level Stuff"
        Private Shared mvarBusinessService As INSBusinessLogic
        Private mvarProcessData As ProcessData
        Private mvarReferenceLookup As RalraLor.ReferenceLookup

        Public Event CurrentComLink741Material(ByVal message As String)

#End Region

#Region "Methods"

        ''' <summary>
        ''' Filters on two keys. A parent with HeaderId 42 and VersionID 0 gives the mapped HeaderId
        ''' column " = 42 and " plus the mapped VersionID column " = 0". Without a parent, the base
        ''' criteria apply.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                If ParentComLink741Header Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentComLink741Header
                        Return DataFieldName("HeaderId") & " = " & .HeaderId & " and " & DataFieldName("VersionID") & " = " & .VersionID
                    End With
                End If
            End Get
        End Property

        ''' <summary>
        ''' The header is held in the base ParentObject slot. Any other object type stored there
        ''' makes the getter throw InvalidCastException.
        ''' </summary>
        Friend Property ParentComLink741Header() As Communications.ComLink741Header.Obj
            Set(ByVal Value As Communications.ComLink741Header.Obj)
                ParentObject = Value
            End Set
            Get
                Return CType(ParentObject, Communications.ComLink741Header.Obj)
            End Get
        End Property

        ''' <summary>
        ''' Walks from the header object to its Collection and takes that collection's lookup.
        ''' Failing that, a fresh lookup tied to this collection's Errors is built on every call.
        ''' </summary>
        Public ReadOnly Property ReferenceLookup As RalraLor.ReferenceLookup
            Get
                Dim tmp As RalraLor.ReferenceLookup

                If ParentComLink741Header IsNot Nothing AndAlso ParentComLink741Header.MyParent IsNot Nothing Then
                    Return ParentComLink741Header.MyParent.ReferenceLookup
                Else
                    tmp = New RalraLor.ReferenceLookup
                    With tmp
                        .Errors = Errors
                    End With
                    Return tmp
                End If
            End Get
        End Property

        ''' <summary>
        ''' The cast holds because Add wraps every row in an Obj.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "ComLink741Material"
            End Get
        End Property
        ''' <summary>
        ''' Names the same set of communications tables as the header and link collections.
        ''' </summary>
        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "ComHeader, ComLinkCom, ComLink741Header, ComLink741Material, ComLink741Obligation, ComBatch, ComMaterial, ComTransitMatchMass, ComTransitMatchBatch, ComTransitMatchObl"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Only the two key columns are set on the appended row at Count - 1.
        ''' ParentComLink741Header must be set, or this throws NullReferenceException.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()

            With Item(Count - 1)
                .HeaderId = ParentComLink741Header.HeaderId
                .VersionID = ParentComLink741Header.VersionID
            End With
        End Sub

        ''' <summary>
        ''' Property names and column names are identical, and they match the keys used by GetValue
        ''' and SetValue in Obj.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("HeaderId", "HeaderId")
                .Add("VersionID", "VersionID")
                .Add("MaterialID", "MaterialID")
                .Add("LineNumber", "LineNumber")
                .Add("BatchNumber", "BatchNumber")
                .Add("MaterialType", "MaterialType")
                .Add("GenericMaterialType", "GenericMaterialType")
                .Add("ElementWeight", "ElementWeight")
                .Add("IsotopeWeight", "IsotopeWeight")
                .Add("IsotopeWeightPercent", "IsotopeWeightPercent")
            End With
        End Sub

#End Region

    End Class
    Public Class Obj
        Inherits NSBase.NSBaseObject

#Region "Class Level Stuff"
        Private mvarClose As Boolean
        ''' <summary>
        ''' Starts False here, unlike the header's flag. The header's Delete and UnDelete change it
        ''' through SetNonEditable and SetEditable.
        ''' </summary>
        Private mvarSetEditable As Boolean = False
#End Region

#Region "Methods"
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Integer getters throw InvalidCastException on a DBNull column, because Convert.ToInt32
        ''' does not accept it.
        ''' </summary>
        Public Property HeaderId As Integer
            Get
                Return Convert.ToInt32(GetValue("HeaderId"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("HeaderId", Value)
            End Set
        End Property
        Public Property VersionID As Integer
            Get
                Return Convert.ToInt32(GetValue("VersionID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("VersionID", Value)
            End Set
        End Property
        Public Property MaterialID As Integer
            Get
                Return Convert.ToInt32(GetValue("MaterialID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaterialID", Value)
            End Set
        End Property
        Public Property LineNumber As Integer
            Get
                Return Convert.ToInt32(GetValue("LineNumber"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("LineNumber", Value)
            End Set
        End Property
        Public Property BatchNumber As String
            Get
                Return Convert.ToString(GetValue("BatchNumber"))
            End Get
            Set(ByVal Value As String)
                ' Stored trimmed and upper-cased, so " b-7 " becomes "B-7". A Nothing value throws
                ' NullReferenceException at Trim.
                SetValue("BatchNumber", Value.Trim.ToUpper())
            End Set
        End Property
        Public Property MaterialType As String
            Get
                Return Convert.ToString(GetValue("MaterialType"))
            End Get
            Set(ByVal Value As String)
                SetValue("MaterialType", Value.Trim.ToUpper())
            End Set
        End Property
        Public Property GenericMaterialType As String
            Get
                Return Convert.ToString(GetValue("GenericMaterialType"))
            End Get
            Set(ByVal Value As String)
                SetValue("GenericMaterialType", Value.Trim.ToUpper())
            End Set
        End Property
        Public Property ElementWeight As Double
            Get
                Return Convert.ToDouble(GetValue("ElementWeight"))
            End Get
            Set(ByVal Value As Double)
                SetValue("ElementWeight", Value)
            End Set
        End Property
        Public Property IsotopeWeight As Double
            Get
                Return Convert.ToDouble(GetValue("IsotopeWeight"))
            End Get
            Set(ByVal Value As Double)
                SetValue("IsotopeWeight", Value)
            End Set
        End Property
        Public Property IsotopeWeightPercent As Double
            Get
                Return Convert.ToDouble(GetValue("IsotopeWeightPercent"))
            End Get
            Set(ByVal Value As Double)
                SetValue("IsotopeWeightPercent", Value)
            End Set
        End Property

        Public ReadOnly Property MyParent As Collection
            Get
                Return CType(Parent, Collection)
            End Get
        End Property

        Public Property Close() As Boolean
            Get
                Return mvarClose
            End Get
            Set(ByVal Value As Boolean)
                mvarClose = Value
            End Set
        End Property

        ''' <summary>
        ''' Reference lists are looked up by key, "ACTION CODES" here and "TI CODES" below.
        ''' ForAccountList and ToAccountList both return the same RISes collection.
        ''' </summary>
        Public ReadOnly Property ActionCodeList As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("ACTION CODES")
            End Get
        End Property
        Public ReadOnly Property TICodeList As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("TI CODES")
            End Get
        End Property
        Public ReadOnly Property ForAccountList As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property
        Public ReadOnly Property ToAccountList As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property

        ''' <summary>
        ''' Only the base delete runs here. Any handling of child rows belongs to the header's
        ''' Delete.
        ''' </summary>
        Public Overrides Sub Delete()
            MyBase.Delete()
        End Sub

        Public Overrides Sub UnDelete()
            MyBase.UnDelete()
        End Sub

        Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)

        End Sub

        ''' <summary>
        ''' Declared Friend so that code in this assembly, such as the header's UnDelete, can change
        ''' the flag.
        ''' </summary>
        Friend Sub SetEditable()
            mvarSetEditable = True
        End Sub
        Friend Sub SetNonEditable()
            mvarSetEditable = False
        End Sub
#End Region

    End Class


End Namespace
