Namespace Global.ldr

    ''' <summary>
    ''' Applies a form's own resources (the ComponentResourceManager of its type) to the form
    ''' ("$this") and to its controls, by name. Called at the end of InitializeComponent.
    ''' </summary>
    Public Class ResourceLoader

        Public Shared Sub load_resources(ByVal my_Form As System.Windows.Forms.Form)

            Dim resources As New System.ComponentModel.ComponentResourceManager(my_Form.GetType())

            resources.ApplyResources(my_Form, "$this")

            For Each my_Control As System.Windows.Forms.Control In my_Form.Controls
                resources.ApplyResources(my_Control, my_Control.Name)
            Next

        End Sub

    End Class

End Namespace
