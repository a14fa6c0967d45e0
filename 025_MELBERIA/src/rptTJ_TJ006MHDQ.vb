Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Report class bound to the embedded resource MELBERIA.rptTJ-TJ006MHDQ.rpt, written on the pattern of the
''' other report classes (the generated class and its .rpt were missing from the first commit).
''' Its name properties and NewGenerator ignore assignment.
''' </summary>
Public Class rptTJ_TJ006MHDQ
    Inherits ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "rptTJ-TJ006MHDQ.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "MELBERIA.rptTJ-TJ006MHDQ.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

End Class
