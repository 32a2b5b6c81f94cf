' Asynchronous favourites API in which each set is addressed by its favourites type plus its
' title. Every call returns a Task wrapping a result object.
Imports GaldeLio.Common5.Extensions.OtherExtensions
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadPlayoutCore5

Public Interface IFavouritesSr
    Function ReadFavouritesSetsList(setsType As DbCoreShared.FavouritesTypeEnum) As Task(Of ObjectResult(Of FavouritesSetList))
    Function ReadFavouritesSet(setsType As DbCoreShared.FavouritesTypeEnum, title As String) As Task(Of ObjectResult(Of FavouritesSet))
    ''' <summary>
    ''' Writes mediaId into slot favouriteIndex of the set picked by setType and title.
    ''' </summary>
    Function WriteFavouritesSetItem(setType As DbCoreShared.FavouritesTypeEnum, title As String, favouriteIndex As Integer, mediaId As Integer) As Task(Of BooleanResult)
    Function AddFavouritesSet(setType As DbCoreShared.FavouritesTypeEnum, title As String) As Task(Of BooleanResult)
    ''' <summary>
    ''' Needs both titles because the set is found by its old title before it takes the new one.
    ''' </summary>
    Function RenameFavouritesSet(setType As DbCoreShared.FavouritesTypeEnum, oldTitle As String, newTitle As String) As Task(Of BooleanResult)
    Function DeleteFavouritesSet(setType As DbCoreShared.FavouritesTypeEnum, title As String) As Task(Of BooleanResult)
End Interface
