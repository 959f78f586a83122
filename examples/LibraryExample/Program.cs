using System;
using PPCClient.Information;
using PPCClient.Navigation;
using PPCClient.PlayItems;

// Uses the three libraries against a running host: lists the authors, plays the first one, steps
// to the next track and prints the current item.
class Program {
    static void Main() {
        MediaInformationService info = new MediaInformationService();
        string[] authors = info.GetAuthors();
        foreach (string author in authors)
            Console.WriteLine("Author: " + author);
        new PlayItemsService().PlayArtist(authors[0]);
        new NavigationalControlsService().MoveNext();
        Song song = info.CurrentItem();
        Console.WriteLine("Now playing: {0} by {1}, from {2}", song.Title, song.Authors, song.Album);
    }
}
