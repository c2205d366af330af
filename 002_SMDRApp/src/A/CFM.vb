' Shared helpers: a check that a database file opens and carries the schema version the settings
' ask for, a machine identifier built from the computer name and the motherboard serial, MD5 hex
' hashing and checking, and image scaling. The functions are independent of one another except
' that VerifyMd5Hash calls GetMd5Hash, so both use the same hex format. The module also nests an
' exception type whose message reports a file-sharing violation.
Imports SMDRApp
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports System.Management
Imports System.Text


Namespace Global.A
    Module CFM
        ''' <summary>
        ''' Returns True only if the file exists, opens, and DBInfo.Ver equals My.Settings.ReqDBVer.
        ''' When silent is True, every check fails without showing a message box, which suits
        ''' start-up or background checks.
        ''' </summary>
        Public Function CheckDatabase(ByVal databasePath As String, Optional ByVal silent As Boolean = False) As Boolean
            If (Not System.IO.File.Exists(databasePath)) Then
                If (Not silent) Then
                    MessageBox.Show("Impossibile trovare il file database specificato.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            End If

            Dim connectionString As String
            connectionString = "Data Source=""" & databasePath & """;Persist Security Info=False"

            Dim connection As SqlCeConnection = New SqlCeConnection(connectionString)

            Try
                connection.Open()
                ' Prepare and ExecuteScalar are called through an Object variable, so they are
                ' bound late at run time.
                Dim command As Object = New SqlCeCommand("SELECT Ver FROM DBInfo", connection)
                command.Prepare()
                Dim dbver As Integer
                dbver = command.ExecuteScalar()

                If (dbver <> SMDRApp.My.Settings.ReqDBVer) Then
                    If (Not silent) Then
                        MessageBox.Show("La versione del database non è coerente con la versione del client. (DBVer: " & dbver & " - Client req.: " & SMDRApp.My.Settings.ReqDBVer & ")", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    connection.Close()
                    Return False
                End If

                connection.Close()

                Return True
            Catch ex As SqlCeException
                ' Of all SQL Server Compact errors, only native code 25039 gets a message, the one
                ' about file access permissions; all others return False silently.
                If (ex.NativeError = 25039) Then
                    If (Not silent) Then
                        MessageBox.Show("Non si dispone dei permessi di accesso al file di datase.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                connection.Close()
                Return False
            Catch ex As Exception
                connection.Close()
                connection = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The ID is the trimmed machine name followed by the first non-empty baseboard serial, all
        ''' in upper case. If WMI returns no baseboard, it is just the machine name.
        ''' </summary>
        Public Function GetMachineId() As String
            Dim serialNumber As String = String.Empty

            Dim baseBoardClass As New ManagementClass("Win32_BaseBoard")
            Dim instances As ManagementObjectCollection = baseBoardClass.GetInstances()
            Dim instance As ManagementObject

            For Each instance In instances
                ' Once a non-empty serial has been found, later instances are skipped, so the
                ' first one found is the one used.
                If (serialNumber = String.Empty) Then
                    serialNumber = instance.Properties("SerialNumber").Value.ToString()
                End If
            Next

            Return UCase(Trim(Environment.MachineName) & Trim(serialNumber))
        End Function

        ''' <summary>
        ''' Hashes the UTF-8 bytes of input and returns them as lowercase hex, two characters per
        ''' byte, so an MD5 result is always 32 characters.
        ''' </summary>
        Public Function GetMd5Hash(ByVal md5Hash As MD5, ByVal input As String) As String
            Dim data As Byte()
            data = md5Hash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(input))

            Dim builder = New StringBuilder()
            Dim i As Integer = 0

            For i = 0 To data.Length - 1
                builder.Append(data(i).ToString("x2"))
            Next

            Return builder.ToString()
        End Function

        ''' <summary>
        ''' The comparison is ordinal and ignores case, so a stored hash written in upper-case hex
        ''' still matches the lowercase output of GetMd5Hash.
        ''' </summary>
        Public Function VerifyMd5Hash(ByVal md5Hash As MD5, ByVal input As String, ByVal hash As String) As Boolean
            Dim hashOfInput As String = GetMd5Hash(md5Hash, input)
            Dim comparer As StringComparer = StringComparer.OrdinalIgnoreCase

            If 0 = comparer.Compare(hashOfInput, hash) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' With preserveAspectRatio set, both sides are scaled by the smaller of the two ratios, so
        ''' the result fits inside size: 800x600 into 400x400 gives ratios 0.5 and 0.667, so the
        ''' result is 400x300. Without it, the image is stretched to size exactly. The caller owns
        ''' the new Bitmap that is returned.
        ''' </summary>
        Public Function ResizeImage(ByVal image As Image, ByVal size As Size, Optional ByVal preserveAspectRatio As Boolean = True) As Image
            Dim newHeight As Integer
            Dim newImage As Image
            Dim newWidth As Integer

            If (preserveAspectRatio) Then
                Dim originalWidth As Integer = image.Width
                Dim originalHeight As Integer = image.Height

                Dim percentWidth As Single = CType(size.Width, Single) / CType(originalWidth, Single)
                Dim percentHeight As Single = CType(size.Height, Single) / CType(originalHeight, Single)
                Dim percent As Single = If(percentHeight < percentWidth, percentHeight, percentWidth)
                newWidth = CInt(originalWidth * percent)
                newHeight = CInt(originalHeight * percent)
            Else
                newWidth = size.Width
                newHeight = size.Height
            End If

            newImage = New Bitmap(newWidth, newHeight)

            Using graphicsHandle = Graphics.FromImage(newImage)
                graphicsHandle.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
            End Using

            Return newImage
        End Function

        ''' <summary>
        ''' Carries a fixed Italian message saying the file may be in use by another process; the
        ''' constructor takes no arguments.
        ''' </summary>
        Public Class FileSharingViolationException
            Inherits Exception

            Public Sub New()
                MyBase.New("Violazione di condivisione a livello di file. Il file potrebbe essere in uso in un altro processo.")
            End Sub
        End Class
    End Module

End Namespace
