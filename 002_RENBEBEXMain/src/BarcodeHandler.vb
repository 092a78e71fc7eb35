' Reacts to scanned barcode text by first confirming that FormRunner's current form is a FormExt
' implementing IBarcodeForm, then classifying the text. A resident code on a form that also
' implements IBarcodeFormResident starts a "ResidentQuery" transaction. The transaction's callback
' checks the reply and passes the first returned row, as a clsResident, to the form's
' HandleResidentBarcode. Every other case shows a warning instead. A work notice is displayed
' before the query runs, and each failure path in the callback calls FinishedTrans before
' reporting.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Barcode
Public Class BarcodeHandler
    Implements IBarcodeHandler

    Public Sub HandleBarcode(ByVal BarcodeText As String) Implements IBarcodeHandler.HandleBarcode

        Dim form As Controls.FormExt = Nothing
        ' A missing runner or form, or one that is not a FormExt, drops the scan without any
        ' message.
        If FormRunner.CurrentFormRunner Is Nothing Then Exit Sub
        If FormRunner.CurrentFormRunner.form Is Nothing Then Exit Sub
        If TypeOf (FormRunner.CurrentFormRunner.form) Is Controls.FormExt Then
            form = FormRunner.CurrentFormRunner.form
        End If
        If form Is Nothing Then Exit Sub

        ' If the form is not barcode-aware, ignore the barcode.
        If Not (TypeOf (form) Is IBarcodeForm) Then Exit Sub

        ' Determine the type of barcode
        Dim BarcodeType = DetermineBarcodeType(BarcodeText)
        ' A resident code on a form lacking IBarcodeFormResident falls through to
        ' UnhandledBarcode, which then says resident codes are unsupported on this page.
        If TypeOf (form) Is IBarcodeFormResident And BarcodeType = BarcodeTypes.Resident Then
            ResidentScanned(form, BarcodeText)
        Else
            UnhandledBarcode(form, BarcodeType, BarcodeText)
        End If

    End Sub

    Protected Shared Function DetermineBarcodeType(ByVal BarcodeText As String) As BarcodeTypes

        ' AndAlso keeps ConvLong from running unless both the prefix and length checks pass;
        ' "1100001234" is Resident, while the nine-character "110000123" is Unknown.
        If BarcodeText.StartsWith("11") And BarcodeText.Length = 10 AndAlso Helper.ConvLong(BarcodeText, 0) <> 0 Then
            Return BarcodeTypes.Resident
        Else
            Return BarcodeTypes.Unknown
        End If

    End Function

    Public Sub UnhandledBarcode(ByVal form As Controls.FormExt, ByVal BarcodeType As BarcodeTypes, ByVal BarcodeText As String)
        Dim message As String
        If BarcodeType = BarcodeTypes.Resident Then
            message = "The bar code scanned appears to be for a resident.  Resident bar codes are not supported on this page."
        Else
            message = "The bar code could not be identified."
        End If
        FormRunner.MessageBoxInCurrent("Bar Code Not Recognized", message, MessageBoxIcon.Warning, MessageBoxButtons.OK)
    End Sub

    Protected Sub ResidentScanned(ByVal form As Controls.FormExt, ByVal BarcodeText As String)
        ' Skips the "11" prefix and converts the remaining eight characters, so "1100001234" gives
        ' ResidentID 1234.
        Dim ResidentID As Long = Helper.ConvLong(BarcodeText.Substring(2, 8), 0)
        PerformResidentQuery(form, ResidentID)
    End Sub

    Private Sub PerformResidentQuery(ByVal form As Controls.FormExt, ByVal Resident_ID As Long)

        ' query the resident with the given id
        Dim trans As New Transaction("ResidentQuery", 14, 6)
        trans.setParameter(2, CType(0, Object))
        trans.setParameter(5, CType(Resident_ID, Object))
        trans.setParameter(13, CType(1, Object))
        ' Slot 4 is read back in the response as the result list, and slot 5, sent here as the ID,
        ' is read back as rights-denied text.
        trans.setParamIn(4, New ParamList(1, 23))
        form.DisplayWorkNotice("Retrieving Resident")
        ' The reply arrives later in ResidentQueryResponse rather than returning here.
        trans.run(form, New TransactionEvent(AddressOf ResidentQueryResponse))

    End Sub

    Private Sub ResidentQueryResponse(ByVal trans As Comm.Transaction)
        ' The checks run in order: error code, session state "3", denial text, then empty result.
        If trans.getErrorCode <> "0" Then
            trans.Form.FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Error was: " & trans.getErrorText, MsgBoxStyle.Critical, "Resident search failed")
            Else
                MsgBox("Unknown error", MsgBoxStyle.Critical, "Resident search failed")
            End If
            Exit Sub
        End If

        If trans.getSessionInvalid = "3" Then
            trans.Form.FinishedTrans()
            PermissionDenied(trans.getErrorText)
            Exit Sub
        End If

        'Check for a rights denied error
        Dim ErrorText As String = trans.getParameter(5).ToString
        If ErrorText <> "" Then
            trans.Form.FinishedTrans()
            PermissionDenied(ErrorText)
            Exit Sub
        End If

        Dim resList As List = CType(trans.getParameter(4), List)

        If resList.Count <= 0 Then
            trans.Form.FinishedTrans()
            Dim msg As String = "The scanned resident's record cannot be found.  Try searching for the resident manually."

            MsgBox(msg, MsgBoxStyle.Exclamation, "Resident Not Found")
            Exit Sub
        End If

        Dim res As New clsResident
        res.PopulateFromResidentQueryRow(resList(0))

        ' The cast relies on trans.Form being the form passed to run, which is only reached for
        ' IBarcodeFormResident forms.
        DirectCast(trans.Form, IBarcodeFormResident).HandleResidentBarcode(res)

    End Sub

End Class
