' Stand-in for Stimulsoft.Report (the report engine is not to be had here). StiReport loads a
' template file (an XML <Report Name= Title=> that names its variables and data sources), keeps
' the variables and the registered DataSet, and Show / Design open a plain window that lists the
' variables and every registered table's rows.

Namespace Stimulsoft.Report
    Public Enum StiReportLanguageType
        CSharp
        VB
    End Enum

    Public Class StiReport
        Private ReadOnly mVariables As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public Property ScriptLanguage As StiReportLanguageType
        ''' <summary>The template's path and title, as Load read them.</summary>
        Public ReadOnly Property ReportFile As String = ""
        Public ReadOnly Property Title As String = ""
        ''' <summary>The DataSet given to RegData.</summary>
        Public ReadOnly Property Data As DataSet

        ''' <summary>Reads the template; a missing file throws, as the real engine does.</summary>
        Public Sub Load(ByVal path As String)
            Dim doc As New Xml.XmlDocument
            doc.Load(path)
            _Title = doc.DocumentElement.GetAttribute("Title")
            _ReportFile = path
        End Sub

        Public Function Compile() As Boolean
            Return _ReportFile.Length > 0
        End Function

        Default Public Property Item(ByVal name As String) As Object
            Get
                Dim v As Object = Nothing
                mVariables.TryGetValue(name, v)
                Return v
            End Get
            Set(ByVal v As Object)
                mVariables(name) = v
            End Set
        End Property

        Public Sub RegData(ByVal dataSet As DataSet)
            _Data = dataSet
        End Sub

        Public Sub Show()
            OpenWindow(False)
        End Sub

        Public Sub Design()
            OpenWindow(True)
        End Sub

        Private Sub OpenWindow(ByVal design As Boolean)
            Dim f As New Form With {.Text = If(design, "Designer - ", "Preview - ") & _Title,
                                   .Size = New Size(800, 600), .Tag = Me}
            Dim tabs As New TabControl With {.Dock = DockStyle.Fill}
            Dim vars As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .Name = "Variables", .AllowUserToAddRows = False}
            vars.Columns.Add("Name", "Name")
            vars.Columns.Add("Value", "Value")
            For Each kv As KeyValuePair(Of String, Object) In mVariables
                vars.Rows.Add(kv.Key, Convert.ToString(kv.Value))
            Next
            Dim page As New TabPage("Variables")
            page.Controls.Add(vars)
            tabs.TabPages.Add(page)
            If _Data IsNot Nothing Then
                For Each t As DataTable In _Data.Tables
                    page = New TabPage(t.TableName)
                    page.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .DataSource = t, .Name = t.TableName, .AllowUserToAddRows = False})
                    tabs.TabPages.Add(page)
                Next
            End If
            f.Controls.Add(tabs)
            f.Show()
        End Sub
    End Class
End Namespace
