Option Strict On
Imports NortaNix
Imports EVDEREL

Public Class frmHrCertificateTypesEndorsements
#Region "Class Level Variables"
    Private _StateLkupKey As Int32 = 0
#End Region
#Region "Form Events"

    Private Sub frmHrCertificateTypesEndorsements_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Me.SetBusinessLayer(Me.panInner)
        Me.dcMainDataControl.BatchKey = Me.BatchKey
        Me.Filter = "CertificateKey = " & Me.BatchKey.ToString
        ' The state key is read here once, so StateLkupKey must be set before the form loads;
        ' otherwise it is 0.
        Me.grdCertificateTypesEndorsements.ValidationInformation = _StateLkupKey
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Key", Me.BatchKey)}
    End Sub

    Friend WriteOnly Property StateLkupKey() As Int32
        Set(ByVal Value As Int32)
            _StateLkupKey = Value
        End Set
    End Property

#End Region
#Region "Form Specific Functions"
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' This is ugly logic due to the requirement that from be marked as loaded after the searchparameters are used
            ' we end up having to add a flag to mark the form as loaded with the parameter event.
            If Not drSearchDataRow Is Nothing Then
                ' If there is a DataRow stored, there must be a search that went with then and therefore we use the 
                ' original code, this is here until we can convert to using a generic search form that will handle all requirements.
                Me.dcMainDataControl.DataFind(CType(EVDERELNumbers.IntegerValue(Me.SearchDataRow(SU.Fields.CertificateKey.ToString)), Int64))
            Else
                ' Attempt new ... this may set the form to new even though we may later decide that we want to edit some other record
                ' We will go into record new by default unless some other requirement is specified
                ' In this setup we will often not be passing search parameters and I want to avoid the error of searching on something that does 
                ' not exist ouside the context of this form.
                If Me.dcMainDataControl.DataOption = SasControls.DataOptions.Find Then
                    ' Only a form still in Find mode is switched to a new record.
                    Me.RecordNew(frmMaint.Tools.New.ToString)
                End If
            End If
        Catch ex As System.Exception
            Me.LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Runs even when the search or new record fails, so the loaded flag is always set.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    ''' <summary>
    ''' New and edit both reapply the state settings.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Call MyBase.AddNewAdditional(e)
        Me.CertificateStateSpecific()
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Call MyBase.EditAdditional(e)
        CertificateStateSpecific()
    End Sub
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            If Not e.SelectedDataRow Is Nothing Then
                ' Every saved row is tied to this form's batch key; nothing is written when no row
                ' is selected.
                e.SelectedDataRow(Me.dcMainDataControl.BatchKeyName.ToString) = Me.BatchKey
            End If
        Catch ex As System.Exception
            Me.LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Overloads Sub CertificateStateSpecific()
        Try
            ' When the state has no settings rows, the settings with a null state are loaded
            ' instead; only a state with its own rows is stored in the panel's Tag.
            Dim dsSettingSource As System.Data.DataSet = BusLayer.GetDataSet(SU.Procedures.Select.StateSpecificSetting.ToString, "StateProvinceKey", Me._StateLkupKey)
            If dsSettingSource.Tables(0).Rows.Count = 0 Then
                dsSettingSource = BusLayer.GetDataSet(SU.Procedures.Select.StateSpecificSetting.ToString, "StateProvinceKey", DBNull.Value)
            Else
                panCertificateTypes.Tag = _StateLkupKey
            End If
            ' Check if we need to set the Employer state specific controls
            Dim dvTempDataView As New DataView
            dvTempDataView.Table = dsSettingSource.Tables(0)
            dvTempDataView.RowFilter = SU.Fields.CodeArea.ToString & "='CertificateTypes'"
            ' Fields laid out from the settings start just below the certificate type entry and
            ' tab after it; with Top 17 and Height 24 they start at 41, tab index 1.
            Me.SetDisplayOptions(dvTempDataView, panCertificateTypes, CType((Me.txtCertificateTypeKey.Top + Me.txtCertificateTypeKey.Height), System.Int32), Me.txtCertificateTypeKey.TabIndex + 1, False, SU.Fields.DisplayInTab.ToString)
            dvTempDataView.RowFilter = SU.Fields.CodeArea.ToString & "='Endorsements'"
            Me.SetDisplayOptions(dvTempDataView, Me.grdCertificateTypesEndorsements, SU.Fields.AllowChildDuplicate.ToString, SU.Fields.DisplayInTab.ToString)
            ' These calls run after the settings pass, so they set the last word on these three
            ' grid columns.
            Me.grdCertificateTypesEndorsements.ColumnHide(SU.Fields.EndorsementKey.ToString, False)
            Me.grdCertificateTypesEndorsements.ColumnHide("DeleteButton", False)
            Me.grdCertificateTypesEndorsements.ColumnHide(SU.Fields.Active.ToString, False)
        Catch ex As System.Exception
            Me.LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
End Class
