' A dialog that registers an IP address for the partner id given to its constructor and ties it to
' a location chosen from a combo box. On load the combo holds a placeholder row with Id 0 and the
' rows of Locatii. Save checks the text and the chosen location, looks for the address in AdreseIP
' and inserts it only when it is absent. Only after a successful insert is Cancel set to False, so
' the caller can read it once the form closes. The new-location button adds a row to Locatii when
' its name is not already there and then reloads the combo.
Imports System.Data.SqlClient

Public Class frmAddIP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by the constructor and written to the IdPartener column of each inserted address.
    ''' </summary>
    Dim mvarIdPartener As Long
    ''' <summary>
    ''' Stays True when the form is closed by btnAnulare, after any validation message, on a
    ''' duplicate or on an exception.
    ''' </summary>
    Public Cancel As Boolean = True

    Public Function IsValidIP(ByVal addr As String) As Boolean
        ' check for null reference and catch that condition
        ' if this function returns true, the IP address is of 
        ' valid format; an IPv4 address must have all four dotted parts
        Dim ip As System.Net.IPAddress = Nothing
        Dim res As Boolean = False
        If String.IsNullOrEmpty(addr) = True Then
            res = False
        Else
            res = System.Net.IPAddress.TryParse(addr, ip) AndAlso (ip.AddressFamily <> System.Net.Sockets.AddressFamily.InterNetwork OrElse addr.Split("."c).Length = 4)
        End If
        Return res
    End Function

    Private Sub frmAddIP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call IncarcaLocatii()
    End Sub

    Private Sub btnSalvare_Click(sender As Object, e As EventArgs) Handles btnSalvare.Click
        Dim strIP As String
        Dim strCommand As String
        Dim myCommand As SqlCommand
        Dim cnUpdate As SqlConnection
        Dim dtrIP As SqlDataReader

        strIP = txtIPAddress.Text.Trim

        If strIP <> "" Then

            If IsValidIP(strIP) = False Then
                MsgBox("Adresa IP nu este valida!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Id 0 is the placeholder row that IncarcaLocatii adds and selects, so this test means
            ' no real location was picked.
            If cboLocatii.SelectedValue = 0 Then
                MsgBox("Nu ati selectat locatia!", MsgBoxStyle.Information)
                Exit Sub
            End If


            Dim intExtern As Integer = IIf(strIP.StartsWith("192."), 0, 1)
            ' --------------------- verifica adresa IP -----------------------------
            cnUpdate = New SqlConnection(strConnect)
            ' Both sides are lowercased, so an IPv6 address that differs only in hex letter case
            ' counts as a duplicate. The insert below still stores the trimmed text as it was
            ' typed.
            strCommand = "Select * from AdreseIP (nolock) where LOWER(Adresa) = @Adresa"

            Try
                cnUpdate.Open()

                myCommand = New SqlCommand(strCommand, cnUpdate)
                myCommand.Parameters.AddWithValue("@Adresa", strIP.ToLower.Trim)
                dtrIP = myCommand.ExecuteReader
                myCommand = Nothing

                If dtrIP.HasRows = False Then
                    ' The reader has to be closed before another command runs on the same
                    ' connection, because a SqlConnection allows only one open reader by default.
                    dtrIP.Close()
                    ' IdUser is fixed at 1 and Activ at 0 for every new address.
                    strCommand = "insert into AdreseIP (Adresa, IdPartener, IdLocatie, IdUser, Activ, Extern) Values(@Adresa, @IdPartener, @IdLocatie, 1, 0, @Extern)"
                    myCommand = New SqlCommand(strCommand, cnUpdate)
                    myCommand.Parameters.AddWithValue("@Adresa", strIP.Trim)
                    myCommand.Parameters.AddWithValue("@IdPartener", mvarIdPartener)
                    myCommand.Parameters.AddWithValue("@IdLocatie", cboLocatii.SelectedValue)
                    myCommand.Parameters.AddWithValue("@Extern", intExtern)

                    myCommand.ExecuteNonQuery()
                    myCommand = Nothing

                Else

                    MsgBox("Adresa IP exista deja in baza de date!", MsgBoxStyle.Exclamation)
                    dtrIP.Close()
                    cnUpdate.Close()
                    Exit Sub
                End If

                cnUpdate.Close()
                Cancel = False
                Me.Close()

            Catch ex As Exception
                ' The form stays open with Cancel still True, so the user can correct the input
                ' and retry.
                MsgBox(ex.Message)
                cnUpdate.Close()
            End Try
        Else
            MsgBox("Nu ati introdus adresa IP!", MsgBoxStyle.Information)
            txtIPAddress.Focus()
        End If
    End Sub

    Sub New(ByVal IdPartener As Long)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mvarIdPartener = IdPartener

    End Sub

    Private Sub btnAnulare_Click(sender As Object, e As EventArgs) Handles btnAnulare.Click
        Me.Close()
    End Sub

    Private Sub btnLocatieNoua_Click(sender As Object, e As EventArgs) Handles btnLocatieNoua.Click
        Dim strLocatie As String
        Dim strCommand As String
        Dim myCommand As SqlCommand
        Dim cnUpdate As SqlConnection
        Dim dtrLocatie As SqlDataReader

        ' The default is a single space: Cancel returns "" and does nothing, while accepting the
        ' untouched default or any blank name shows the message below.
        strLocatie = InputBox("Introduceti noua locatie!", "Locatie noua", " ")


        If strLocatie <> "" Then

            If strLocatie.Trim = "" Then
                MsgBox("Nu ati introdus locatia!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            cnUpdate = New SqlConnection(strConnect)
            strCommand = "Select * from Locatii (nolock) where LOWER(Denumire) = @Denumire"

            Try
                cnUpdate.Open()

                myCommand = New SqlCommand(strCommand, cnUpdate)
                myCommand.Parameters.AddWithValue("@Denumire", strLocatie.ToLower.Trim)
                dtrLocatie = myCommand.ExecuteReader
                myCommand = Nothing


                ' As in save, the reader is closed before the insert reuses the connection.
                If dtrLocatie.HasRows = False Then
                    dtrLocatie.Close()
                    strCommand = "insert into Locatii (Denumire, IdUser, DataAct) Values(@Denumire, 1, getdate())"
                    myCommand = New SqlCommand(strCommand, cnUpdate)
                    myCommand.Parameters.AddWithValue("@Denumire", strLocatie.Trim)

                    myCommand.ExecuteNonQuery()
                    myCommand = Nothing

                Else

                    MsgBox("Locatia exista deja in baza de date!", MsgBoxStyle.Exclamation)
                    dtrLocatie.Close()
                    cnUpdate.Close()
                    Exit Sub
                End If

                cnUpdate.Close()
                ' Clearing the binding lets the combo rebind to the fresh list. The reload then
                ' selects the placeholder, so the new location still has to be picked by hand.
                cboLocatii.DataSource = Nothing
                Call IncarcaLocatii()

            Catch ex As Exception
                MsgBox(ex.Message)
                cnUpdate.Close()
            End Try
        End If
    End Sub

    Private Sub IncarcaLocatii()
        Dim strSQL As String

        ' The union adds the placeholder row (0, '----'), and it is sorted by Denumire together
        ' with the real locations.
        strSQL = "SELECT 0 as Id, '----' as Denumire union SELECT IdLocatie as Id, Denumire FROM Locatii (nolock) order by Denumire"
        FillCombo(cboLocatii, strSQL)
        cboLocatii.SelectedValue = 0
    End Sub

End Class
