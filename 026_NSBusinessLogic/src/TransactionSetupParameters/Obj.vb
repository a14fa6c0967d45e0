' Holds stateless rule checks for a transaction's setup, so the methods can be called in any
' order. Each method takes plain string and number fields and returns a flag, a numeric setup code
' or a mapped code. RIS values are tested by their length and by single characters at fixed
' positions. Most membership tests go through the inherited StrIndexOf, where any result other
' than -1 counts as a match. The import and export checks mirror each other with the two
' categories swapped.
Imports CyviLio

Imports NS_DataLogic
Imports RalraLor

Namespace TransactionSetupParameters
    Public Class Obj
        Inherits NSBusinessLogic

        ''' <summary>
        ''' Returns True only when value names a RIS flag that fits RISType. The FOR flags also
        ''' match when lRIS is "QTB", whatever RISType is.
        ''' </summary>
        Public Function CatBoolean(ByVal Category As String, ByVal lRIS As String, ByVal value As String, ByVal RISType As String) As Boolean
            ' A Nothing Category returns False before any flag is tested. Beyond that, Category
            ' does not affect the result.
            If Category Is Nothing Then
                Return False
            End If
            ' Select Case True takes the first case whose condition is True, so the case order
            ' decides which branch answers.
            Select Case True
                Case RISType = "DOE" AndAlso (value = "DOEReceiverRIS" OrElse value = "DOEShipperRIS")
                    Return True
                Case RISType = "NRC" AndAlso (value = "NRCReceiverRIS" OrElse value = "NRCShipperRIS")
                    Return True
                Case (RISType = "FOR" OrElse "QTB" = lRIS) AndAlso value = "FORReceiverRIS"
                    Return True
                Case (RISType = "FOR" OrElse "QTB" = lRIS) AndAlso value = "FORShipperRIS"
                    Return True
                Case RISType = "DOD" AndAlso (value = "DODReceiverRIS" OrElse value = "DODShipperRIS")
                    Return True
            End Select

            Return False

        End Function
        ''' <summary>
        ''' Returns a numeric NOL setup code, or 0 when no rule applies. The Select picks at most
        ''' one case. The fallback block after it runs only if nothing was satisfied.
        ''' </summary>
        Public Function NOLSetup(ByVal ActionCode As String, ByVal ShipperRIS As String, ByVal ReceiverRIS As String, ByVal UseCode As String, ByVal Category1 As String, ByVal Category2 As String,
                                  ByVal FORReceiverRis As Boolean, ByVal FORShipperRIS As Boolean, ByVal PairedRISs As Boolean) As Integer
            ' Blank or whitespace-only categories stop here. Nothing becomes 0 in an Integer
            ' function, so a Category1 of "  " gives the same result as no match.
            If Trim(Category1) = "" OrElse Trim(Category2) = "" Then
                Return Nothing
            End If

            Dim NOLSetupReturned As Integer = 0
            Dim NOLSetupSatisfied As Boolean = False
            Select Case True

                ' An empty action code matches no rule here, but the fallback checks below can
                ' still assign a code.
                Case ActionCode.Length = 0
                    NOLSetupReturned = 0
                    NOLSetupSatisfied = False

                ' "M" is handled only inside this case. If neither inner test holds, the Select
                ' still ends, leaving the fallback checks to decide.
                Case ActionCode = "M"
                    ' The AndAlso chain checks Length = 4 before Substring(3, 1), so shorter RIS
                    ' values never reach the Substring call.
                    If ShipperRIS.Length = 4 AndAlso StrIndexOf(ShipperRIS.Substring(3, 1), "HIL") <> -1 AndAlso ReceiverRIS.Length = 4 AndAlso StrIndexOf(ReceiverRIS.Substring(3, 1), "HIL") <> -1 _
                      AndAlso ((StrIndexOf("65", UseCode) <> -1) OrElse (StrIndexOf("72", UseCode) <> -1) OrElse (StrIndexOf("76", UseCode) <> -1) OrElse StrIndexOf("77", UseCode) <> -1) Then
                        NOLSetupReturned = 1
                        NOLSetupSatisfied = True
                    ElseIf (ShipperRIS = ReceiverRIS AndAlso ShipperRIS.Length < 4 AndAlso (StrIndexOf("74", UseCode) <> -1 OrElse StrIndexOf("75", UseCode) <> -1 OrElse StrIndexOf("48", UseCode) <> -1)) Then
                        NOLSetupReturned = 2
                        NOLSetupSatisfied = True
                    End If

                ' ReceiverRIS.Substring(0, 3) is reached only after Length = 4 has passed, and
                ' ShipperRIS.Substring(0, 3) only after Length >= 3. PairedRISs lets unlike
                ' prefixes through.
                Case StrIndexOf(ActionCode, "AC") <> -1 AndAlso ReceiverRIS.Length = 4 AndAlso StrIndexOf(ReceiverRIS.Substring(3, 1), "AGR") <> -1 AndAlso Not FORReceiverRis AndAlso
                    ((ShipperRIS.Length >= 3 AndAlso ShipperRIS.Substring(0, 3) = ReceiverRIS.Substring(0, 3)) OrElse PairedRISs) AndAlso ShipperRIS.Length < 4
                    NOLSetupReturned = 3
                    NOLSetupSatisfied = True

                ' Codes 3 and 4 differ only in the letter set tested on the receiver's fourth
                ' character. Because code 3 is tested first, a character matching both sets yields
                ' 3.
                Case StrIndexOf(ActionCode, "AC") <> -1 AndAlso ReceiverRIS.Length = 4 AndAlso StrIndexOf(ReceiverRIS.Substring(3, 1), "HIL") <> -1 AndAlso Not FORReceiverRis AndAlso
                    ((ShipperRIS.Length >= 3 AndAlso ShipperRIS.Substring(0, 3) = ReceiverRIS.Substring(0, 3)) OrElse PairedRISs) AndAlso ShipperRIS.Length < 4
                    NOLSetupReturned = 4
                    NOLSetupSatisfied = True

                Case StrIndexOf(ActionCode, "ABCDE") <> -1 AndAlso StrIndexOf(Category1, "VW") <> -1 AndAlso ShipperRIS.Length < 4
                    NOLSetupReturned = 5
                    NOLSetupSatisfied = True

                ' A shipper that passes here never reaches code 8, even though both cases share
                ' the action, length, FOR and category conditions.
                Case StrIndexOf(ActionCode, "ABCDE") <> -1 AndAlso ShipperRIS.Length = 4 AndAlso StrIndexOf(ShipperRIS.Substring(3, 1), "HL") = -1 AndAlso Not FORShipperRIS AndAlso StrIndexOf(Category1, "VW") <> -1
                    NOLSetupReturned = 7
                    NOLSetupSatisfied = True

                Case StrIndexOf(ActionCode, "ABCDE") <> -1 AndAlso ShipperRIS.Length = 4 AndAlso ShipperRIS.Substring(3, 1) <> "G" AndAlso Not FORShipperRIS AndAlso StrIndexOf(Category1, "VW") <> -1
                    NOLSetupReturned = 8
                    NOLSetupSatisfied = True

                ' This mirrors codes 3 and 4 with the roles swapped: the shipper is the
                ' four-character RIS and the receiver must be shorter than four.
                Case StrIndexOf(ActionCode, "BDE") <> -1 AndAlso ShipperRIS.Length = 4 AndAlso StrIndexOf(ShipperRIS.Substring(3, 1), "HIL") <> -1 AndAlso Not FORShipperRIS AndAlso
                    ((ReceiverRIS.Length >= 3 AndAlso ShipperRIS.Substring(0, 3) = ReceiverRIS.Substring(0, 3)) OrElse PairedRISs) AndAlso ReceiverRIS.Length < 4
                    NOLSetupReturned = 9
                    NOLSetupSatisfied = True

                ' Codes 10 and 11 split the same condition on whether UseCode is Nothing or empty.
                Case StrIndexOf(ActionCode, "ABCDE") <> -1 AndAlso StrIndexOf(Category2, "VW") <> -1 AndAlso ReceiverRIS.Length < 4 AndAlso String.IsNullOrEmpty(UseCode) = True
                    NOLSetupReturned = 10
                    NOLSetupSatisfied = True

                Case StrIndexOf(ActionCode, "ABCDE") <> -1 AndAlso StrIndexOf(Category2, "VW") <> -1 AndAlso ReceiverRIS.Length < 4 AndAlso Not String.IsNullOrEmpty(UseCode) = True
                    NOLSetupReturned = 11
                    NOLSetupSatisfied = True

                ' Code 12 covers a four-character receiver whose fourth character matches, as long
                ' as it is not a FOR receiver.
                Case StrIndexOf(ActionCode, "ABCDE") <> -1 AndAlso StrIndexOf(Category2, "VW") <> -1 AndAlso ReceiverRIS.Length = 4 AndAlso StrIndexOf(ReceiverRIS.Substring(3, 1), "AGI") <> -1 AndAlso Not FORReceiverRis
                    NOLSetupReturned = 12
                    NOLSetupSatisfied = True

            End Select

            'if it was not satisfied then we have a last ditch to return Modified Nol code

            If NOLSetupSatisfied = False AndAlso StrIndexOf(ReceiverRIS, "FVAG,FVAA,FVCG,FVCA") <> -1 AndAlso Category2 = "V" Then
                NOLSetupReturned = 12
                NOLSetupSatisfied = True
            ElseIf NOLSetupSatisfied = False AndAlso ShipperRIS = "FZEI" AndAlso ReceiverRIS = "FZIA" Then
                NOLSetupReturned = 12
                NOLSetupSatisfied = True
            ElseIf NOLSetupSatisfied = False AndAlso StrIndexOf(ReceiverRIS, "FZEI,FZEH") <> -1 AndAlso StrIndexOf(ActionCode, "MI") = -1 Then
                If StrIndexOf(ActionCode, "AC") <> -1 Then
                    NOLSetupReturned = 4
                Else
                    NOLSetupReturned = 12
                End If
                NOLSetupSatisfied = True

            ElseIf NOLSetupSatisfied = False AndAlso (ReceiverRIS = "FZFH" AndAlso ShipperRIS = "FZEH" OrElse ReceiverRIS = "FZEH" AndAlso ShipperRIS = "FZFH") Then
                NOLSetupReturned = 1
                NOLSetupSatisfied = True

            ElseIf NOLSetupSatisfied = False AndAlso (ReceiverRIS = "FZEI" AndAlso ShipperRIS = "ZIB" OrElse
                                        StrIndexOf(ReceiverRIS, "FZFH,FZEH") <> -1 AndAlso StrIndexOf(ActionCode, "MI") = -1) Then
                If StrIndexOf(ActionCode, "AC") <> -1 Then
                    NOLSetupReturned = 4
                Else
                    NOLSetupReturned = 12
                End If
                NOLSetupSatisfied = True

            ElseIf NOLSetupSatisfied = False AndAlso ShipperRIS.Length = 4 AndAlso StrIndexOf(ShipperRIS.Substring(3, 1), "HLI") <> -1 AndAlso ShipperRIS.Substring(0, 1) < "R" AndAlso
                ReceiverRIS.Length = 4 AndAlso ReceiverRIS.Substring(2, 1) < "L" AndAlso StrIndexOf(ReceiverRIS.Substring(3, 1), "AGHLRI") = -1 Then
                NOLSetupReturned = 12
                NOLSetupSatisfied = True
            End If

            Return NOLSetupReturned
        End Function

        ''' <summary>
        ''' Returns True for a same-RIS transaction booked for an account that is different from
        ''' that RIS, where ForAccount equals ToAccount.
        ''' </summary>
        Public Function OriginSwapBoolean(ByVal ShipperRIS As String, ByVal ReceiverRIS As String, ByVal ActionCode As String, ByVal TICode As String,
                                          ByVal ForAccount As String, ByVal ToAccount As String) As Boolean
            ' In VB, a Nothing string equals "". So a Nothing TICode passes the TICode test, while
            ' a Nothing ForAccount fails the ForAccount test.
            If ShipperRIS = ReceiverRIS AndAlso StrIndexOf(ActionCode, "ABCD") <> -1 AndAlso TICode = "" AndAlso
                    ShipperRIS <> ForAccount AndAlso ForAccount = ToAccount AndAlso ForAccount <> "" AndAlso Trim(ActionCode) <> "" Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' A Nothing category makes the function return Nothing, which becomes False here.
        ''' ReceiverRIS does not affect the result.
        ''' </summary>
        Public Function ImportBoolean(ByVal ProcessPeriod As Integer, ByVal Category1 As String, ByVal Category2 As String, ByVal ReceiverRIS As String) As Boolean
            If Category1 Is Nothing OrElse Category2 Is Nothing Then
                Return Nothing
            End If
            ' Both period comparisons are strict, so a ProcessPeriod of exactly 198305 fails this
            ' first rule.
            If ProcessPeriod > 198305 AndAlso
                StrIndexOf(Category1, "EL") <> -1 AndAlso
                StrIndexOf(Category2, "IF") <> -1 Then
                Return True
            End If
            If ProcessPeriod > 198308 AndAlso
                StrIndexOf(Category1, "CTS") <> -1 AndAlso
                StrIndexOf(Category2, "IF") <> -1 Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' This has the same structure as ImportBoolean, but the category roles are swapped:
        ''' Category2 carries "EL"/"CTS" and Category1 carries "IF".
        ''' </summary>
        Public Function ExportBoolean(ByVal ProcessPeriod As Integer, ByVal Category1 As String, ByVal Category2 As String, ByVal ShipperRIS As String) As Boolean
            If Category1 Is Nothing OrElse Category2 Is Nothing Then
                Return Nothing
            End If
            If ProcessPeriod > 198305 AndAlso
                    StrIndexOf(Category2, "EL") <> -1 AndAlso
                    StrIndexOf(Category1, "IF") <> -1 Then
                Return True
            End If
            If ProcessPeriod > 198308 AndAlso
                    StrIndexOf(Category2, "CTS") <> -1 AndAlso
                    StrIndexOf(Category1, "IF") <> -1 Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Maps a material type code to a two-character generic code. Any code not listed, such as
        ''' "X", returns the caller's GenericMaterialType unchanged.
        ''' </summary>
        Public Function GetGenericMaterialType(ByVal MaterialType As String, ByVal GenericMaterialType As String) As String
            Select Case MaterialType
                Case "D"
                    Return "10"
                Case "EG"
                    Return "20"
                Case "P"
                    Return "50"
                Case "EK"
                    Return "70"
                Case "N"
                    Return "81"
                Case "PU"
                    Return "83"
                Case "T"
                    Return "88"
            End Select
            Return GenericMaterialType
        End Function
    End Class
End Namespace
