' Edits the application's parameters in a dialog: the modem list is edited as the copy returned by
' Clone, and the transmission and network port values are read from FormMain.Parametres.
' btOK_Click copies everything back. One combo picks which of four modem slots the shared
' connection controls show. On each change the controls are saved into the previous slot, then
' loaded from the new one. The constructor fills labels and lists before cloning and reading,
' because LireDonnees needs both the bound combos and _Modems.
Imports Syvivex.MyControls.BoxItem

Public Class FormParametres
    ''' <summary>
    ''' Working copy that replaces FormMain.Parametres.Modems in EcrireConfig.
    ''' </summary>
    Private _Modems As Modems
    ''' <summary>
    ''' Slot currently shown in the controls; it must still hold the old slot when EcrireDonnees
    ''' runs in the change handler.
    ''' </summary>
    Private _IndexModem As Integer

    Public Sub New()
        InitializeComponent()

        AfficherTexteLangue()

        _Modems = FormMain.Parametres.Modems.Clone()

        LireConfig()
    End Sub

    Private Sub AfficherTexteLangue()
        Text = My.Resources.lang.Parametres

        tpRadio.Text = My.Resources.lang.Radio

        gsSelectionModem.TextSeparator = My.Resources.lang.SelectionModem
        chkActiverModem.Text = My.Resources.lang.ActiverModem + " :"
        Dim lstModem As New List(Of IntItem)
        ' Four entries with Id 0 to 3, labelled Modem 1 to Modem 4.
        For i = 0 To 3
            lstModem.Add(New IntItem(i, My.Resources.lang.Modem + " " + (i + 1).ToString))
        Next

        ' Binding the data source raises SelectedValueChanged while _Modems is still Nothing, so
        ' the handler is detached until binding is done.
        RemoveHandler cbIndexModem.SelectedValueChanged, AddressOf cbSelectionModem_SelectedValueChanged
        cbIndexModem.ValueMember = "Id"
        cbIndexModem.DisplayMember = "Valeur"
        cbIndexModem.DataSource = lstModem.ToArray
        ' The first entry is selected after binding, so this starts at slot 0.
        _IndexModem = cbIndexModem.SelectedValue
        AddHandler cbIndexModem.SelectedValueChanged, AddressOf cbSelectionModem_SelectedValueChanged

        gsConnexion.TextSeparator = My.Resources.lang.Connexion
        lblTypeModem.Text = My.Resources.lang.TypeModem + " :"
        lstModem.Clear()
        ' These Ids are the TypeModem values stored through SelectedValue.
        lstModem.Add(New IntItem(0, "ATIM"))
        lstModem.Add(New IntItem(1, "Adeunis"))
        lstModem.Add(New IntItem(2, "HAC Telecom"))
        cbTypeModem.ValueMember = "Id"
        cbTypeModem.DisplayMember = "Valeur"
        cbTypeModem.DataSource = lstModem.ToArray
        rbPortCom.Text = My.Resources.lang.PortCom + " :"
        cbPortCom.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames())
        rbAdresseIp.Text = My.Resources.lang.AdresseIP + " :"
        lblPortDistant.Text = My.Resources.lang.PortDistant + " :"

        gsOptions.TextSeparator = My.Resources.lang.Options
        lblNbTransmission.Text = My.Resources.lang.NbTransmissionTemps + " :"
        lblNbTransmissionDrapeau.Text = My.Resources.lang.NbTransmissionDrapeau + " :"
        lblTimerEnvoi.Text = My.Resources.lang.TimerEnvoi + " :"

        tpReseau.Text = My.Resources.lang.Reseau

        gsConnexionChronometrage.TextSeparator = My.Resources.lang.ConnexionChronometrage
        lblPortConnexionChronometrage.Text = My.Resources.lang.PortReseau + " (UDP) :"

        gsConnexionDirectionCourse.TextSeparator = My.Resources.lang.ConnexionDirectionCourse
        lblPortConnexionDirectionCourse.Text = My.Resources.lang.PortReseau + " (TCP) :"
    End Sub

    Private Sub LireConfig()
        LireDonnees()

        numNbTransmission.Value = FormMain.Parametres.NbTransmission
        numNbTransmissionDrapeau.Value = FormMain.Parametres.NbTransmissionDrapeau
        numTimerEnvoi.Value = FormMain.Parametres.TimerEnvoi

        numPortChronometrage.Value = FormMain.Parametres.PortChronometrage
        numPortDirectionCourse.Value = FormMain.Parametres.PortDirectionCourse
    End Sub

    Private Sub EcrireConfig()
        EcrireDonnees()

        FormMain.Parametres.Modems = _Modems

        FormMain.Parametres.NbTransmission = numNbTransmission.Value
        FormMain.Parametres.NbTransmissionDrapeau = numNbTransmissionDrapeau.Value
        FormMain.Parametres.TimerEnvoi = numTimerEnvoi.Value

        FormMain.Parametres.PortChronometrage = numPortChronometrage.Value
        FormMain.Parametres.PortDirectionCourse = numPortDirectionCourse.Value
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        EcrireConfig()
    End Sub

    Private Sub LireDonnees()
        ' Take the new selection first, so later saves go to the slot being shown.
        _IndexModem = cbIndexModem.SelectedValue

        With _Modems.Modem(_IndexModem)
            chkActiverModem.Checked = .Activer

            cbTypeModem.SelectedValue = .TypeModem

            If .UtiliserPortCom = True Then
                rbPortCom.Checked = True
            Else
                rbAdresseIp.Checked = True
            End If

            ' A saved port is kept only if it is among the ports detected now; otherwise the first
            ' detected port is used, and with none nothing is selected.
            If cbPortCom.Items.Contains(.PortCom) Then
                cbPortCom.SelectedItem = .PortCom
            ElseIf cbPortCom.Items.Count > 0 Then
                cbPortCom.SelectedIndex = 0
            End If

            ' AdresseIp must hold a parsable address, since IPAddress.Parse throws on anything
            ' else.
            ipAdresseIp.Value = Net.IPAddress.Parse(.AdresseIp)
            numPortDistant.Value = .PortDistant
        End With
    End Sub

    Private Sub EcrireDonnees()
        With _Modems.Modem(_IndexModem)
            .Activer = chkActiverModem.Checked

            .TypeModem = cbTypeModem.SelectedValue

            .UtiliserPortCom = rbPortCom.Checked

            ' With no port selected, index -1, the stored PortCom is left unchanged.
            If cbPortCom.SelectedIndex <> -1 Then
                .PortCom = cbPortCom.SelectedItem.ToString
            End If
            .AdresseIp = ipAdresseIp.Value.ToString
            .PortDistant = numPortDistant.Value
        End With
    End Sub

    Private Sub cbSelectionModem_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbIndexModem.SelectedValueChanged
        ' Saving before loading keeps edits to the previous slot; loading first would overwrite
        ' them with the new slot's values.
        EcrireDonnees()

        LireDonnees()
    End Sub

    Private Sub chkActiverModem_CheckedChanged(sender As Object, e As EventArgs) Handles chkActiverModem.CheckedChanged
        ' Disabling the panel locks the connection settings of an inactive modem.
        pConnexion.Enabled = chkActiverModem.Checked
    End Sub

    Private Sub rbPortCom_CheckedChanged(sender As Object, e As EventArgs) Handles rbPortCom.CheckedChanged
        ' Checking one radio button unchecks the other, so this also runs when the address option
        ' is chosen.
        If rbPortCom.Checked Then
            cbPortCom.Enabled = True
            ipAdresseIp.Enabled = False
            numPortDistant.Enabled = False
        Else
            cbPortCom.Enabled = False
            ipAdresseIp.Enabled = True
            numPortDistant.Enabled = True
        End If
    End Sub
End Class
