Imports System.IO

Public Class frmNetLiveUpdate

    Private m_ApplicationPath As String
    Private m_ApplicationName As String = ""

    Private Sub frmUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' Verifica che l'applicazione sia stata chiamata correttamente
        If My.Application.CommandLineArgs.Count = 0 Then
            tTimer.Enabled = False
            MsgBox("Attenzione, impossibile eseguire questa Applicazione!", MsgBoxStyle.Critical)
            Application.Exit()
        Else
            tTimer.Enabled = True
            m_ApplicationName = My.Application.CommandLineArgs(0)
        End If

        ' Settaggi grafici
        Me.Cursor = Cursors.WaitCursor
        Me.Text &= " Ver. " & Application.ProductVersion ' es: "2.3.1.5"

        ' Prende il percorso dell'Eseguibile
        m_ApplicationPath = My.Application.Info.DirectoryPath & "\"

        ' Gestisce le informazioni a video per l'utente
        lblNomeFile.Text = m_ApplicationName
        lblVersioneOLD.Text = ""
        lblVersioneNew.Text = ""

        ' Preleva le informazioni riguardanti i files
        ' Files lato Client, inclusa la VERSIONE
        Dim infoVer As FileVersionInfo
        infoVer = FileVersionInfo.GetVersionInfo(m_ApplicationPath & m_ApplicationName)
        lblVersioneOLD.Text = "Versione Attuale: " & infoVer.FileVersion

        ' Files lato Server presenti nella cartella "Download"
        infoVer = FileVersionInfo.GetVersionInfo(m_ApplicationPath & "download\" & m_ApplicationName)
        lblVersioneNew.Text = "Nuova Versione: " & infoVer.FileVersion

    End Sub

    Private Sub EseguiAggiornamentoSoftware()
        Dim v_ApplicationName As String = String.Empty
        Dim v_ApplicationCopy As String = String.Empty
        Dim v_ApplicationDown As String = String.Empty
        Dim v_ErrGenerico As Boolean = False

        ' Creazione dei files da gestire
        v_ApplicationName = m_ApplicationPath & m_ApplicationName
        v_ApplicationCopy = m_ApplicationPath & "bck_" & m_ApplicationName
        v_ApplicationDown = m_ApplicationPath & "download\" & m_ApplicationName

        ' Procede all'operazione di Aggiornamento
        On Error Resume Next

        ' Elimina il file di BCK se esiste ed è presente su disco
        System.IO.File.Delete(v_ApplicationCopy)
        Err.Clear()

        ' Trasforma il file originale in _BCK, per backup
        System.IO.File.Move(v_ApplicationName, v_ApplicationCopy)
        If Err.Number Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Err.Clear()
            v_ErrGenerico = True
        End If

        ' Effettua la copia del file di "UPDATE", facendola diventare quella utilizzata
        FileCopy(v_ApplicationDown, v_ApplicationName)
        If Err.Number Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Err.Clear()
            v_ErrGenerico = True
        End If

        ' Se non ci sono stati errori, effettua la cancellazione dei file di UPDATE
        If v_ErrGenerico = False Then
            MsgBox("Aggiornamento effettuato con successo!", MsgBoxStyle.Information)
            System.IO.File.Delete(v_ApplicationDown) ' ELIMINA IL FILE
            Err.Clear()

            ' Riapre l'eseguibile ORIGINALE!
            Process.Start(v_ApplicationName)
        Else
            ' Ci sono stati errori, termina la procedura e effettua il ROLLBACK
            MsgBox("Errore aggiornamento Software!", MsgBoxStyle.Critical)
            If System.IO.File.Exists(v_ApplicationCopy) Then System.IO.File.Delete(v_ApplicationName) ' Elimina la copia incompleta
            System.IO.File.Move(v_ApplicationCopy, v_ApplicationName)
        End If

        Me.Cursor = Cursors.Default
        End
    End Sub

    Private Sub tTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tTimer.Tick
        tTimer.Enabled = False
        EseguiAggiornamentoSoftware()
    End Sub

End Class
