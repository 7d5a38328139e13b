''' <summary>
''' Detaches a named table from its DataSet before dropping it, removing foreign key constraints on
''' either side and every relation that names the table as parent or child.
''' </summary>
Public Module Extensions_Dataset
    <Runtime.CompilerServices.Extension()>
    Public Sub RemoveTable(ByVal ds As DataSet, TableName As String)
        With ds

            ' Collected into a list because Relations cannot be changed while being enumerated.
            Dim relationsToRemove As New List(Of DataRelation)
            For Each dr As DataRelation In .Relations
                If dr.ChildTable.TableName = TableName OrElse dr.ParentTable.TableName = TableName Then
                    relationsToRemove.Add(dr)
                End If
            Next

            If .Tables.Contains(TableName) Then
                'Remove outgoing snd incoming foreign keys
                Dim outgoingForeignkeys As New List(Of Constraint)
                ' All constraints are copied first so the collection is not modified during
                ' enumeration; only foreign keys are removed, so unique constraints stay.
                For Each cst As Constraint In .Tables(TableName).Constraints
                    outgoingForeignkeys.Add(cst)
                Next
                For Each cst In outgoingForeignkeys
                    If TypeOf (cst) Is ForeignKeyConstraint Then
                        .Tables(TableName).Constraints.Remove(cst)
                    End If
                Next
                For Each dt As DataTable In .Tables
                    If dt.TableName <> TableName Then
                        Dim outgoingRelatedConstraints As New List(Of Constraint)
                        For Each cst As Constraint In dt.Constraints
                            ' Foreign keys in other tables whose parent is the table being
                            ' removed.
                            If TypeOf (cst) Is ForeignKeyConstraint AndAlso CType(cst, ForeignKeyConstraint).RelatedTable.TableName = TableName Then
                                outgoingRelatedConstraints.Add(cst)
                            End If
                        Next
                        For Each cst In outgoingRelatedConstraints
                            dt.Constraints.Remove(cst)
                        Next
                    End If
                Next
            End If

            For Each dr As DataRelation In relationsToRemove
                .Relations.Remove(dr)
            Next

            ' Runs last so no relation or constraint still ties the table to the set.
            .Tables.Remove(TableName)
        End With
    End Sub
End Module
