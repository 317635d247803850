Imports DevExpress.Xpo

Partial Class frmMainMenu

    ''' <summary>
    ''' The target tables that the import drops before copying.
    ''' </summary>
    Friend NotInheritable Class tbl
        Friend Const importBackUp As String = "importBackUp"
        Friend Const movimentiDiMagazzino As String = "movimentiDiMagazzino"
        Friend Const listinoArticolo As String = "listinoArticolo"
        Friend Const articolo As String = "articolo"
    End Class

    ''' <summary>
    ''' The target of an import: its UnitOfWork and the objects imported so far, by class and key.
    ''' </summary>
    Friend NotInheritable Class ImportContext
        Friend ReadOnly UnitOfWork As UnitOfWork
        Private ReadOnly _imported As New Dictionary(Of String, Object)

        Friend Sub New(ByVal uow As UnitOfWork)
            UnitOfWork = uow
        End Sub

        ''' <summary>
        ''' The target's object with that key: one imported in this run, else one the target already held,
        ''' else Nothing.
        ''' </summary>
        Friend Function GetTargetObject(ByVal classType As Type, ByVal key As Object) As Object
            Dim found As Object = Nothing
            If Not _imported.TryGetValue(classType.Name & "|" & key.ToString(), found) Then
                found = UnitOfWork.GetObjectByKey(classType, key)
            End If
            Return found
        End Function

        Friend Sub Add(ByVal classType As Type, ByVal key As Object, ByVal obj As Object)
            _imported.Add(classType.Name & "|" & key.ToString(), obj)
        End Sub
    End Class

    ''' <summary>
    ''' Copies every object of T from the source into the context's UnitOfWork, member by member, with its
    ''' references pointed at the target's objects. An object whose key the target already holds is not
    ''' copied again, and a reference to an object that is not in the target stays empty.
    ''' </summary>
    Private Sub ImportTable(Of T As XPBaseObject)(ByVal source As DevExpress.Xpo.Session, ByVal context As ImportContext)
        Dim classInfo As XPClassInfo = source.GetClassInfo(GetType(T))
        ' A table that the import dropped is created again even when the source has no rows for it.
        context.UnitOfWork.UpdateSchema(GetType(T))
        Using sourceObjects As New XPCollection(Of T)(source)
            For Each sourceObject As T In sourceObjects
                Dim key As Object = classInfo.KeyProperty.GetValue(sourceObject)
                If context.GetTargetObject(GetType(T), key) Is Nothing Then
                    Dim targetObject As Object = Activator.CreateInstance(GetType(T), context.UnitOfWork)
                    For Each member As XPMemberInfo In classInfo.PersistentProperties
                        Dim value As Object = member.GetValue(sourceObject)
                        If value IsNot Nothing AndAlso member.ReferenceType IsNot Nothing Then
                            value = context.GetTargetObject(member.MemberType, member.ReferenceType.KeyProperty.GetValue(value))
                        End If
                        member.SetValue(targetObject, value)
                    Next
                    context.Add(GetType(T), key, targetObject)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A link table is copied as any other table.
    ''' </summary>
    Private Sub ImportLinkedTable(Of T As XPBaseObject)(ByVal source As DevExpress.Xpo.Session, ByVal context As ImportContext)
        ImportTable(Of T)(source, context)
    End Sub

End Class
