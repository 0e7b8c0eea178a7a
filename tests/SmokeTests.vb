<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class SmokeTests
    <Fact>
    Public Sub TheFiveControlsShowOnAForm()
        Dim Controls As Control() = {New PsButton(), New PsLabel(), New PsQnsAns(), New PsRichTextBox(), New ValbeTra()}
        ' Host takes the array as its ParamArray, so all five controls share one shown form.
        Using Host(Controls)
            Assert.All(Controls, Sub(Item) Assert.True(Item.Visible AndAlso Item.IsHandleCreated))
        End Using
    End Sub
End Class
