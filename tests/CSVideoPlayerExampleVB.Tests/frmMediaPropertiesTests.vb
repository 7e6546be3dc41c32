Imports CSMediaProperties

Public Class frmMediaPropertiesTests

    <Fact>
    Public Sub MediaPropertiesShowsTheStreamsAndTitleOfTheOpenFile()
        Using form = Start()
            Open(form, Clip)
            Dim shown = PropertiesShown(form)
            Assert.Equal({0, 1}, shown.Streams.Stream.Select(Function(stream) stream.Index))
            Assert.All(shown.Streams.Stream, Sub(stream) Assert.Equal(3, stream.Duration, 1))
            Assert.Equal("Test Clip", shown.Format.Tags.Single(Function(tag) tag.Key = "title").Value)
        End Using
    End Sub

    <Fact>
    Public Sub MediaPropertiesBeforeAnyFileIsOpenedShowsAnEmptyGrid()
        Using form = Start()
            Dim shown = PropertiesShown(form)
            Assert.Empty(shown.Streams.Stream)
            Assert.Empty(shown.Format.Tags)
        End Using
    End Sub

    ''' <summary>Clicks Media Properties and reads the dialog's grid once it is filled.</summary>
    Private Shared Function PropertiesShown(form As Form) As MediaProperties
        Dim shown As MediaProperties = Nothing
        Answer(Function(dialog)
                   shown = CType(CType(dialog.Controls("propertyGrid1"), PropertyGrid).SelectedObject, MediaProperties)
                   If shown IsNot Nothing Then dialog.Close()
                   Return shown IsNot Nothing
               End Function)
        Click(form, "cmdMediaProperties")
        Return shown
    End Function

End Class
