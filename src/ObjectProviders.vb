Friend Module ObjectProviders
    Friend ReadOnly Property MesrEditForm As FormAdd
        Get
            Return My.Forms.FormAdd
        End Get
    End Property

    Friend Function GetFormsInstance() As My.MyProject.MyForms
        Return My.Forms
    End Function
End Module

Namespace My
    Partial Friend Module MyProject
        Partial Friend Class MyForms
            Friend Function TASearchV3() As FormAdd
                Return FormAdd
            End Function
        End Class
    End Module
End Namespace
