Option Compare Text
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Printing

''' <summary>
''' Keeps one PrinterSettings object per name, stored as "&lt;name&gt;.dat" in iDataPath: the
''' constructor loads it, and SetPrinter lets the user change it and writes it back.
''' </summary>
Public Class PrinterClass
    Private iDataPath As String = Application.StartupPath ' You can use a completely different path here
    Public myPrinterSettings As PrinterSettings
    ''' <summary>
    ''' Base name of the settings file. "Tiquet" maps to Tiquet.dat, so two instances built with the
    ''' same name read and write the same file.
    ''' </summary>
    Public NamePrinterFile As String

    Sub New(NamePrinter As String)
        NamePrinterFile = NamePrinter
        ' myPrinterSettings stays Nothing when no file has been saved yet, until SetPrinter
        ' completes with OK.
        myPrinterSettings = DeSerializePrinterSettings()
    End Sub

    ' only printer settings types may be read back from the file
    Private Class PrinterSettingsBinder
        Inherits SerializationBinder

        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            ' Only types in the System.Drawing.Printing namespace from an assembly whose name
            ' starts with "System.Drawing," are resolved. The trailing comma keeps out names such
            ' as "System.Drawing.Design,". Any other type throws, which aborts the whole
            ' Deserialize call.
            If typeName.StartsWith("System.Drawing.Printing.", StringComparison.Ordinal) AndAlso assemblyName.StartsWith("System.Drawing,", StringComparison.Ordinal) Then
                Return Type.GetType(typeName + ", " + assemblyName)
            End If
            Throw New SerializationException("Tipo no permitido: " + typeName)
        End Function
    End Class

    ' Mono's PrinterSettings holds collections that are not marked serializable, so the file keeps
    ' the printer's name and copies through this surrogate and the settings are rebuilt from them.
    Private Class PrinterSettingsSurrogate
        Implements ISerializationSurrogate

        Public Sub GetObjectData(obj As Object, info As SerializationInfo, context As StreamingContext) Implements ISerializationSurrogate.GetObjectData
            info.AddValue("PrinterName", CType(obj, PrinterSettings).PrinterName)
            ' Only these two values reach the file, so paper size, margins and the other settings
            ' come back with default values after reloading.
            info.AddValue("Copies", CType(obj, PrinterSettings).Copies)
        End Sub

        Public Function SetObjectData(obj As Object, info As SerializationInfo, context As StreamingContext, selector As ISurrogateSelector) As Object Implements ISerializationSurrogate.SetObjectData
            ' Copies is read with GetInt16 because PrinterSettings.Copies is a Short, the type
            ' AddValue stored.
            Return New PrinterSettings With {.PrinterName = info.GetString("PrinterName"), .Copies = info.GetInt16("Copies")}
        End Function
    End Class

    Private Shared Function Surrogates() As SurrogateSelector
        Dim ss As New SurrogateSelector
        ss.AddSurrogate(GetType(PrinterSettings), New StreamingContext(StreamingContextStates.All), New PrinterSettingsSurrogate)
        Return ss
    End Function

    ' serialize PrinterSettings
    Private Sub SerializePrinterSettings(ps As PrinterSettings)
        Dim bf As New BinaryFormatter
        bf.SurrogateSelector = Surrogates()
        If Not Directory.Exists(iDataPath) Then
            Directory.CreateDirectory(iDataPath)
        End If
        ' FileMode.Create truncates any earlier file with the same name.
        Using fs = New FileStream(Path.Combine(iDataPath, NamePrinterFile + ".dat"), FileMode.Create)
            bf.Serialize(fs, ps)
        End Using
    End Sub

    ' deserialize printer settings
    Private Function DeSerializePrinterSettings() As PrinterSettings

        If Not File.Exists(Path.Combine(iDataPath, NamePrinterFile + ".dat")) Then Return Nothing

        Dim bf As New BinaryFormatter
        bf.Binder = New PrinterSettingsBinder
        bf.SurrogateSelector = Surrogates()
        Dim ps As PrinterSettings
        Using fs As New FileStream(Path.Combine(iDataPath, NamePrinterFile + ".dat"), FileMode.Open)
            ' Deserialize returns Object, and the assignment relies on implicit conversion to
            ' PrinterSettings.
            ps = bf.Deserialize(fs)
        End Using

        ' A saved printer that no longer exists under that name makes IsValid False. A new
        ' PrinterSettings is returned instead, which refers to the system default printer.
        If ps.IsValid Then
            Return ps
        End If

        ' The deserialized printer settings turned out to be invalid
        Return New PrinterSettings

    End Function

    Sub SetPrinter()
        Try
            Dim printDialog1 = New PrintDialog
            printDialog1.PrinterSettings = myPrinterSettings

            printDialog1.AllowCurrentPage = False
            printDialog1.AllowSelection = False
            printDialog1.AllowSomePages = False
            printDialog1.ShowNetwork = False
            printDialog1.UseEXDialog = False


            If printDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Settings are replaced and saved only on OK. If saving throws, the new settings
                ' are already in memory while the file keeps the old ones.
                myPrinterSettings = printDialog1.PrinterSettings
                SerializePrinterSettings(myPrinterSettings)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
