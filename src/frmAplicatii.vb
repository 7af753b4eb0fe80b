' Adds one application to a client's IP address. The constructor keeps the address id and the
' applications already assigned. Loading lists the remaining applications under a placeholder row.
' Saving inserts a rights row for the chosen application at its highest version. The form closes
' after a successful insert or on cancel.
Imports System.Data.SqlClient

Public Class frmAplicatii

    Dim apps As ArrayList

    Dim idIp As String

    Public Sub New(ByVal numeClient As String, ByVal idIpAddress As String, ByVal adresaIP As String, ByVal listApp As ArrayList)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblNumeClient.Text = "Adaugare aplicatii pentru clientul: " + numeClient
        lblAdresaIP.Text = "Adresa IP : " + adresaIP

        apps = listApp


        idIp = idIpAddress

    End Sub

    Private Sub frmAplicatii_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim appNot As String = String.Empty

        ' Joins the ids with commas and none after the last, so 3, 7 and 9 give "3, 7, 9" for the
        ' NOT IN list.
        For i As Integer = 0 To apps.Count - 1
            appNot = appNot & apps.Item(i)

            If i < apps.Count - 1 Then
                appNot = appNot & ", "
            End If

        Next

        Dim sSQL As String = "SELECT 0 as Id, '----' as Denumire union " & _
                            "SELECT IdAplicatie as Id, Aplicatie as Denumire FROM Aplicatii where IdAplicatie not in(" & appNot & ") order by Id"
        FillCombo(cboAplicatii, sSQL)

        cboAplicatii.SelectedValue = 0
    End Sub

    Private Sub btnAnulare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnulare.Click
        Me.Close()
    End Sub

    Private Sub btnSalvare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvare.Click

        ' Index 0 is the placeholder row, so nothing is saved until a real application is picked.
        If cboAplicatii.SelectedIndex > 0 Then

            ' Picks the version id with the largest Versiune for that application, then inserts it
            ' with display flag 0, user 1 and the server time.
            Dim sSQL As String = "declare @IdVersiuneApp varchar(10) " & _
                                      "select @IdVersiuneApp = IdVersiune from Versiuni where Versiune = (select max(Versiune) as Versiune from Versiuni where IdAplicatie = @IdAplicatie) and IdAplicatie = @IdAplicatie " & _
                                      "insert into nomDrepturi (IdIpAddress, IdAplicatie, IdVersiuneApp, AfisareAplicatie, IdUser, DataAct) " & _
                                      "Values (@IdIpAddress, @IdAplicatie, @IdVersiuneApp, 0, 1, getdate())"

            Dim conn As New SqlConnection(strConnect)

            Try
                conn.Open()

                Dim cmd As New SqlCommand(sSQL, conn)
                cmd.Parameters.AddWithValue("@IdAplicatie", cboAplicatii.SelectedValue)
                cmd.Parameters.AddWithValue("@IdIpAddress", idIp)
                cmd.ExecuteNonQuery()

                conn.Close()

                Me.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
                conn.Close()
            End Try

        End If

    End Sub


End Class
