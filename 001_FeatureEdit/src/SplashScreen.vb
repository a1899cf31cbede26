' Sets up the splash screen. The constructor first writes the language RESX files through res.
' Load then fills the product label from the saved language and shows the four-part application
' version. A failure to create the resources ends the program, while other errors are only
' reported.
Namespace FeatureEdit
Public Class SplashScreen

    Public Sub New()
        Try


            InitializeComponent()

            ' Runs after InitializeComponent so the RESX files exist before Load reads them with
            ' Read_ResX.
            Nulltens_ErstelleResourcen()


        Catch ex As Exception
            GenericExeptionMessage(ex, "SplashScreen_New")
        End Try

    End Sub

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Display the application version 
        Try
            Dim lang As String = My.Settings.sSelectedLanguage

            lblProduct.Text = res.Read_ResX(lang, "lblProduct.Text")
            lblVersion.Text = "Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." _
                                & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision
        Catch ex As Exception
            GenericExeptionMessage(ex, "SplashScreen_Load")
        End Try



    End Sub


    Private Sub Nulltens_ErstelleResourcen()
        ' Im Ressource Verzeichnis werden nun die RESX Dateien angelegt
        ' deshalb, da sich die Sprache wählen lässt
        Try
            ' Make_ResX is called once for each of the codes "de", "gb", "cn" and "es".
            res.Make_ResX("de")
            res.Make_ResX("gb")
            res.Make_ResX("cn")
            res.Make_ResX("es")
        Catch ex As Exception

            ' End stops the whole process right after this message box is closed, so no later form
            ' opens.
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "Error: Can't write the Resources" _
                             & vbNewLine & "Programm will be terminated", My.Application.Info.ProductName, _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            End

        End Try

    End Sub

End Class
End Namespace
