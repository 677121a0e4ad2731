' Names under which the code reaches the import wizards through My.Forms.
Namespace My
    Partial Module MyProject
        Partial Class MyForms
            ''' <summary>The Inim import wizard.</summary>
            Public ReadOnly Property wiInim() As FrmInimWizard
                Get
                    Return FrmInimWizard
                End Get
            End Property
        End Class
    End Module
End Namespace
