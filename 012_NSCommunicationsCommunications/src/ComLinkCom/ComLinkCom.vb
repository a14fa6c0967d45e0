' Maps ComLinkCom rows, each holding a HeaderId and a ParentID, to typed objects under one
' ComHeader object. The collection filters rows by the header's HeaderId, and its new rows get
' that HeaderId along with a ParentID read from BaseCollection.MaxID. It reaches reference data
' through the header's own collection when it can. Each Obj exposes the two integer columns and
' reference lists drawn from that shared lookup.
Imports System.Data
Imports ObvoTix.Base
Imports GalnoNix
Imports LSInterface
Imports TelmeNo
Imports System
Imports NS_Utility
Imports NS_Interface
Imports NS_Base

Namespace ComLinkCom
    Public Class Collection
        Inherits NSBase.NSBaseCollection

#Region "Class Level Stuff"
        Private Shared mvarBusinessService As INSBusinessLogic
        Private mvarProcessData As ProcessData
        Private mvarReferenceLookup As RalraLor.ReferenceLookup

        Public Event CurrentComLinkCom(ByVal message As String)

#End Region

#Region "Methods"

        ''' <summary>
        ''' Filters on HeaderId only. A parent with HeaderId 42 gives the mapped column name
        ''' followed by " = 42". With no parent, the base criteria apply.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                If ParentComHeader Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentComHeader
                        Return DataFieldName("HeaderId") & " = " & .HeaderId
                    End With
                End If
            End Get
        End Property

        ''' <summary>
        ''' The parent is kept in the base ParentObject slot and cast on read, so an object of
        ''' another type throws InvalidCastException.
        ''' </summary>
        Friend Property ParentComHeader() As Communications.ComHeader.Obj
            Set(ByVal Value As Communications.ComHeader.Obj)
                ParentObject = Value
            End Set
            Get
                Return CType(ParentObject, Communications.ComHeader.Obj)
            End Get
        End Property

        ''' <summary>
        ''' Shares the lookup of the header's collection when reachable. Otherwise a new lookup
        ''' reporting into this collection's Errors is built on every call.
        ''' </summary>
        Public ReadOnly Property ReferenceLookup As RalraLor.ReferenceLookup
            Get
                Dim tmp As RalraLor.ReferenceLookup

                If ParentComHeader IsNot Nothing AndAlso ParentComHeader.MyParent IsNot Nothing Then
                    Return ParentComHeader.MyParent.ReferenceLookup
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
        ''' The cast succeeds because Add wraps every row in an Obj.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "ComLinkCom"
            End Get
        End Property
        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "ComHeader, ComLinkCom, ComLink741Header, ComLink741Material, ComLink741Obligation, ComBatch, ComMaterial, ComTransitMatchMass, ComTransitMatchBatch, ComTransitMatchObl"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Sets up the row the base call appended at Count - 1. ParentComHeader must be set, or
        ''' reading its HeaderId throws NullReferenceException. ParentID takes BaseCollection.MaxID
        ''' as it stands at the moment of the call.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()

            With Item(Count - 1)
                .HeaderId = ParentComHeader.HeaderId
                .ParentID = BaseCollection.MaxID
            End With
        End Sub

        ''' <summary>
        ''' Both mapped names equal the keys that Obj passes to GetValue and SetValue.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("HeaderId", "HeaderId")
                .Add("ParentID", "ParentID")
            End With
        End Sub

#End Region

    End Class
    Public Class Obj
        Inherits NSBase.NSBaseObject

#Region "Class Level Stuff"
        Private mvarClose As Boolean
        ''' <summary>
        ''' Starts False and changes only through SetEditable and SetNonEditable.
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
        ''' Both integer getters throw InvalidCastException on a DBNull column, because
        ''' Convert.ToInt32 does not accept it.
        ''' </summary>
        Public Property HeaderId As Integer
            Get
                Return Convert.ToInt32(GetValue("HeaderId"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("HeaderId", Value)
            End Set
        End Property

        Public Property ParentID As Integer
            Get
                Return Convert.ToInt32(GetValue("ParentID"))
            End Get
            Set(value As Integer)
                SetValue("ParentID", value)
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
        ''' Lists come from the lookup reached through MyParent, using the keys "ACTION CODES" and
        ''' "TI CODES". Both account lists return the same RISes collection.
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
        ''' Only the base delete runs. No child rows are touched from here.
        ''' </summary>
        Public Overrides Sub Delete()
            MyBase.Delete()
        End Sub

        Public Overrides Sub UnDelete()
            MyBase.UnDelete()
        End Sub

        Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)

        End Sub

        Friend Sub SetEditable()
            mvarSetEditable = True
        End Sub
        Friend Sub SetNonEditable()
            mvarSetEditable = False
        End Sub
#End Region

    End Class


End Namespace
