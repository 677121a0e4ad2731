' Names under which the code reaches its forms through My.Forms.
Namespace My
    Partial Module MyProject
        Partial Class MyForms
            ''' <summary>The main window, also called FormPrincipale.</summary>
            Public ReadOnly Property MenuForm() As MainForm
                Get
                    Return MainForm
                End Get
            End Property

            Public ReadOnly Property FormPrincipale() As MainForm
                Get
                    Return MainForm
                End Get
            End Property

            ''' <summary>The IPerBus import wizard.</summary>
            Public ReadOnly Property wiVelbus() As FrmVlpWizard
                Get
                    Return FrmVlpWizard
                End Get
            End Property
        End Class
    End Module
End Namespace
