Imports Xunit

Public Class SecurityTests
    <Fact>
    Public Sub RoleShowsItsPolicyFile()
        ' A role name must show only its policy file, with no gallery line.
        Dim html = Post("/Vb/security", "SelectType", "Administrators")
        Assert.Contains("Policy file:admin.config<br/>", html)
        Assert.DoesNotContain("Gallery:", html)
    End Sub

    <Fact>
    Public Sub UserGetsAFolderUnderThePolicysGallery()
        ' John must get admin.config and a folder named after him under /uploads/admin, and both
        ' must also reach the editor as data attributes.
        Dim html = Post("/Vb/security", "SelectType", "John")
        Assert.Contains("Policy file:admin.config<br/> Gallery:/uploads/admin/John", html)
        Assert.Contains("data-gallerystoragepath=""/uploads/admin/John"" data-securitypolicyfile=""admin.config""", html)
    End Sub
End Class
