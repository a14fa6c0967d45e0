' Keeps the selected directory item's contact fields in step with fourteen contact-picker controls
' on the form. A single handler receives the key-change event of every control. It copies the
' focused control's ContactKey into the matching property of CurrentItem, then rebinds the grid so
' the new key shows. The field that gets written depends on which control has focus when the event
' fires, not on which control raised it.
Option Strict On

Partial Public Class ContractorDirectoryForm
    Inherits BaseForm

    ''' <summary>
    ''' Shared by all fourteen controls, so each case takes the key from that named control's
    ''' ContactKey property rather than from the event argument.
    ''' </summary>
    Private Sub UpdateContactKey(pContactKey As Integer) Handles conCtlKeyNucMatlRep.UpdateContactKey,
                                                                      conCtlKeyFinancial.UpdateContactKey,
                                                                      conCtlKeyUnClassified.UpdateContactKey,
                                                                      conCtlKeyClassified.UpdateContactKey,
                                                                      conCtlUnClassifiedDoc.UpdateContactKey,
                                                                      conCtlClassifiedDoc.UpdateContactKey,
                                                                      conCtlUnClassifiedVou.UpdateContactKey,
                                                                      conCtlClassifiedVou.UpdateContactKey,
                                                                      conCtlUnClassifiedShip.UpdateContactKey,
                                                                      conCtlClassifiedShip.UpdateContactKey,
                                                                      conCtlKeyAlternate1.UpdateContactKey,
                                                                      conCtlKeyAlternate2.UpdateContactKey,
                                                                      conCtlKeyAlternate3.UpdateContactKey,
                                                                      conCtlKeyAlternate4.UpdateContactKey

        ' With no item selected there is nothing to store, so the method leaves before the grid is
        ' rebound.
        If CurrentItem Is Nothing Then Exit Sub
        ' ToUpper makes the name match case-insensitive: a control named conCtlKeyFinancial
        ' becomes CONCTLKEYFINANCIAL and writes KeyFinancial. A focused control whose name is not
        ' listed leaves CurrentItem unchanged.
        Select Case Me.ActiveControl.Name.ToUpper
            Case "CONCTLCLASSIFIEDDOC" : CurrentItem.ClassifiedDocumentContact = conCtlClassifiedDoc.ContactKey
            Case "CONCTLCLASSIFIEDSHIP" : CurrentItem.ClassifiedShippingContact = conCtlClassifiedShip.ContactKey
            Case "CONCTLCLASSIFIEDVOU" : CurrentItem.ClassifiedVoucherContact = conCtlClassifiedVou.ContactKey

            Case "CONCTLKEYALTERNATE1" : CurrentItem.KeyAlternate1 = conCtlKeyAlternate1.ContactKey
            Case "CONCTLKEYALTERNATE2" : CurrentItem.KeyAlternate2 = conCtlKeyAlternate2.ContactKey
            Case "CONCTLKEYALTERNATE3" : CurrentItem.KeyAlternate3 = conCtlKeyAlternate3.ContactKey
            Case "CONCTLKEYALTERNATE4" : CurrentItem.KeyAlternate4 = conCtlKeyAlternate4.ContactKey

            Case "CONCTLKEYCLASSIFIED" : CurrentItem.KeyClassifiedContact = conCtlKeyClassified.ContactKey
            Case "CONCTLKEYFINANCIAL" : CurrentItem.KeyFinancial = conCtlKeyFinancial.ContactKey
            Case "CONCTLKEYNUCMATLREP" : CurrentItem.KeyNuclearMaterialRepresentitive = conCtlKeyNucMatlRep.ContactKey
            Case "CONCTLKEYUNCLASSIFIED" : CurrentItem.KeyUnclassifiedContact = conCtlKeyUnClassified.ContactKey

            Case "CONCTLUNCLASSIFIEDDOC" : CurrentItem.UnclassifiedDocumentContact = conCtlUnClassifiedDoc.ContactKey
            Case "CONCTLUNCLASSIFIEDSHIP" : CurrentItem.UnclassifiedShippingContact = conCtlUnClassifiedShip.ContactKey
            Case "CONCTLUNCLASSIFIEDVOU" : CurrentItem.UnclassifiedVoucherContact = conCtlUnClassifiedVou.ContactKey
        End Select
        ' Runs after every case, including when no name matched, so the grid redraws from
        ' CurrentItem's current values.
        Grid.Rebind()
    End Sub

End Class
