Imports System.IO
Imports Xunit

''' <summary>The rules and error paths the jobs rest on.</summary>
Public Class RuleTests

    ''' <summary>JPEG and PNG keep markers in the user comment; a BMP keeps them only in the side file where the setting allows it, and says so.</summary>
    <Theory>
    <InlineData("a.jpg", False, True, "")>
    <InlineData("b.png", False, True, "")>
    <InlineData("c.bmp", False, False, "Die Marker können nicht gespeichert werden")>
    <InlineData("c.bmp", True, True, "")>
    Public Sub MarkersSurviveSavingWhereTheFileOrSideFileCanHoldThem(Name As String, SubFolder As Boolean, Kept As Boolean, Warning As String)
        Using S As New Session(Prepare:=Sub(p) Session.Settings.AllowZenviTiaSubFolder = SubFolder)
            S.SelectPicture(Name)
            Assert.StartsWith(Warning, S.Form.riblblFileStatus.Text)
            S.Click(S.Form.ribbutNewMarker)
            S.Save()
            Assert.Equal(Kept, New HiTag(S.File(Name)).Markers.Count = 1)
        End Using
    End Sub

    <Fact> Public Sub PictureWithoutTagStartsEmptyAndCannotBeSaved()
        Using S As New Session
            S.SelectPicture("a.jpg")
            Assert.True(S.Pic.EXIFValid)
            Assert.Empty(S.Pic.Markers)
            Assert.True(String.IsNullOrEmpty(S.Pic.PictureName))
            Assert.False(S.Form.ribbutStartSavePicture.Enabled)
            Assert.False(S.Form.ribbutReloadPicture.Enabled)
        End Using
    End Sub

    ''' <summary>Known places need a name; known events are listed with or without one.</summary>
    <Fact> Public Sub PlacesWithoutNameAreNotListedEventsAre()
        Using S As New Session
            S.Tab(S.Form.ribtabVenue)
            Assert.Equal(0, S.Form.grdLocation.Rows.Count)
            S.Tab(S.Form.ribtabEvent)
            Assert.NotEqual(0, S.Form.grdEvents.Rows.Count)
            Assert.Equal("", CStr(S.Form.grdEvents(0, 0)))
        End Using
    End Sub

    <Fact> Public Sub NewMarkersTakeTheFirstFreeName()
        Using S As New Session
            S.SelectPicture("a.jpg")
            S.Click(S.Form.ribbutNewMarker)
            S.Click(S.Form.ribbutNewMarker)
            S.Form.inptxtMarkerName.Text = ""
            Session.Fire(S.Form.inptxtMarkerName, "ChangeCommitted")
            S.Click(S.Form.ribbutNewMarker)
            Assert.Equal({"", "M 1", "M 2"}, S.Pic.Markers.Select(Function(m) m.MarkerName).OrderBy(Function(n) n))
        End Using
    End Sub

    ''' <summary>Renaming needs a saved picture and never overwrites a file.</summary>
    <Fact> Public Sub RenameRefusesUnsavedPictureAndExistingName()
        Using S As New Session("a.jpg Fest.jpg")
            S.SelectPicture("a.jpg")
            Session.Commit(S.Form.inptxtEventname, "Fest")
            S.Form.inpoptEventRename2.Checked = True
            S.Click(S.Form.ribbutEventRenamePictureFile)
            Assert.Contains("Sie müssen das Bild erst speichern!", S.Boxes.Last)
            S.Save()
            S.Click(S.Form.ribbutEventRenamePictureFile)
            Assert.Contains("Ein Bild mit diesem Dateinamen gibt es schon", S.Boxes.Last)
            Assert.True(File.Exists(S.File("a.jpg")))
        End Using
    End Sub

    ''' <summary>A search with a single hit still makes that picture the current one.</summary>
    <Fact> Public Sub SingleSearchHitBecomesCurrentPicture()
        Using S As New Session("a.jpg")
            S.Click(S.Form.ribbutResetSearch)
            S.Click(S.Form.ribbutDoSearch)
            S.Click(S.Form.ribbutApplySearchList)
            Assert.Equal("a.jpg", S.Pic.FileCaption)
        End Using
    End Sub

End Class
