Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' The friend-selling game of the signed-in user: the user's own values and pets, and the actions
''' on them. Every request carries the sign-in cookie.
''' </summary>
Public Class FriendsellBase
    Public Master As PetBase
    Public MyPets As New List(Of PetBase)

    Private GameURL As String = "http://www.renren.com/friendsell/"
    Private cookie As CookieContainer

    Public Sub New(cookie As CookieContainer)
        Me.cookie = cookie
    End Sub

    ''' <summary>
    ''' Fetches the user's own values and pets, and replaces MyPets. A pet that was listed before keeps
    ''' its types and intervals; every timer starts again from 0.
    ''' </summary>
    Public Sub GetInfo()
        Dim htmlvalue As String = ModuleNet.GetMethod(GameURL & "home.do", cookie, "")
        If htmlvalue Is Nothing Then Throw New WebException("获取宠物列表时出现错误")
        Dim Pets As New List(Of PetBase)
        ' One entry a line: class master for the user, pet for each owned friend.
        For Each m As Match In Regex.Matches(htmlvalue, "<li class=""(master|pet)"" id=""(\d+)"" name=""([^""]*)"" value=""(-?\d+)"" asset=""(-?\d+)"" cash=""(-?\d+)"">")
            Dim p As New PetBase
            p.PetID = m.Groups(2).Value
            p.PetName = m.Groups(3).Value
            p.MyValue = CInt(m.Groups(4).Value)
            p.MyAsset = CInt(m.Groups(5).Value)
            p.MyCash = CInt(m.Groups(6).Value)
            If m.Groups(1).Value = "master" Then
                Master = p
            Else
                Dim Old As PetBase = GetPetByID(p.PetID)
                If Old IsNot Nothing Then
                    p.AbuseType = Old.AbuseType : p.ComfortType = Old.ComfortType
                    p.AbuseInterval = Old.AbuseInterval : p.ComfortInterval = Old.ComfortInterval
                End If
                Pets.Add(p)
            End If
        Next
        MyPets = Pets
    End Sub

    ''' <summary>The pet's place in MyPets, or -1.</summary>
    Public Function GetPetIndexByID(PetID As String) As Integer
        Return MyPets.FindIndex(Function(p) p.PetID = PetID)
    End Function

    ''' <summary>The pet with this ID, or Nothing.</summary>
    Public Function GetPetByID(PetID As String) As PetBase
        Return MyPets.Find(Function(p) p.PetID = PetID)
    End Function

    Public Sub SetPet(PetID As String, AbuseType As Integer, ComfortType As Integer, AbuseInterval As Integer, ComfortInterval As Integer)
        Dim p As PetBase = GetPetByID(PetID)
        p.AbuseType = AbuseType
        p.ComfortType = ComfortType
        p.AbuseInterval = AbuseInterval
        p.ComfortInterval = ComfortInterval
    End Sub

    ''' <summary>Posts an abuse of that type on the pet; returns the site's answer, or Nothing.</summary>
    Public Function Abuse(PetID As String, Type As String) As String
        Return ModuleNet.PostMethod(GameURL & "abuse.do", cookie, "petId=" & PetID & "&type=" & Type, GameURL & "home.do")
    End Function

    ''' <summary>Posts a comfort of that type on the pet; returns the site's answer, or Nothing.</summary>
    Public Function Comfort(PetID As String, Type As String) As String
        Return ModuleNet.PostMethod(GameURL & "comfort.do", cookie, "petId=" & PetID & "&type=" & Type, GameURL & "home.do")
    End Function
End Class
