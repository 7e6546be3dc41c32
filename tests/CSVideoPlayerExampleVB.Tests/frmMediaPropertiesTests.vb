Imports CSMediaProperties

Public Class frmMediaPropertiesTests

    <Fact>
    Public Sub MediaPropertiesShowsTheStreamsAndTitleOfTheOpenFile()
        Using form = Start()
            Open(form, Clip)
            Dim properties = PropertiesShown(form)
            Assert.Equal({0, 1}, properties.Streams.Stream.Select(Function(stream) stream.Index))
            ' The third argument is a precision of one decimal place, so each stream's duration
            ' must round to 3.0 seconds.
            Assert.All(properties.Streams.Stream, Sub(stream) Assert.Equal(3, stream.Duration, 1))
            Assert.Equal("Test Clip", properties.Format.Tags.Single(Function(tag) tag.Key = "title").Value)
        End Using
    End Sub

    <Fact>
    Public Sub MediaPropertiesBeforeAnyFileIsOpenedShowsAnEmptyGrid()
        Using form = Start()
            Dim properties = PropertiesShown(form)
            Assert.Empty(properties.Streams.Stream)
            Assert.Empty(properties.Format.Tags)
        End Using
    End Sub

    ''' <summary>Clicks Media Properties and reads the dialog's grid once it is filled.</summary>
    Private Shared Function PropertiesShown(form As Form) As MediaProperties
        Dim properties As MediaProperties = Nothing
        Answer(Function(dialog)
                   properties = CType(CType(dialog.Controls("propertyGrid1"), PropertyGrid).SelectedObject, MediaProperties)
                   ' The answer returns False until the grid holds a MediaProperties, which leaves
                   ' the Idle handler attached until then. Closing the dialog ends it.
                   If properties IsNot Nothing Then dialog.Close()
                   Return properties IsNot Nothing
               End Function)
        ' properties is read only after Click returns, so it holds whatever the answer above
        ' stored before the dialog closed.
        Click(form, "cmdMediaProperties")
        Return properties
    End Function

End Class
