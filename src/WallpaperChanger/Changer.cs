using System;
using System.Collections.Generic;
using System.Windows;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using System.IO;

namespace WallpaperChanger
{
   using Bitmaps = System.Collections.Generic.List<Bitmap>;
   using ObjectCollection = System.Windows.Forms.ListBox.ObjectCollection;
   using Strings = System.Collections.Generic.List<string>;
   using Watchers = System.Collections.Generic.List<FileSystemWatcher>;  
   //
   // This class just holds objects that the main class will also need.
   //
   class Changer : IDisposable
   {
      //
      // Group-Member Variables
      //
      protected string imageDest;
      protected SearchOption searchOption;
      protected readonly Strings dList;
      protected readonly Strings images;
      /// <summary>
      /// Must stay sorted for the comparer used with BinarySearch, or lookups miss extensions that
      /// are in the list.
      /// </summary>
      protected readonly Strings supportedExt;
      protected readonly Watchers theWatchers;
      //
      // Group-Member Functions
      //
      private bool isSupported(string fileName)
      {
         // Extension keeps the dot and the case, so "photo.JPG" gives ".JPG", which matches ".jpg"
         // because case is ignored.
         FileInfo imageInfo = new FileInfo(fileName);
         return supportedExt.BinarySearch(imageInfo.Extension,
            StringComparer.CurrentCultureIgnoreCase) >= 0;
      }
      public void setAll(string[] directories, bool isRecursive)
      {
         searchOption = (isRecursive) ? SearchOption.AllDirectories : SearchOption.TopDirectoryOnly;
         //
         // We need to set the directories. We'll know the directories are good, because
         // the same thing happened in SettingsForm.addButton_Click(object sender, EventArgs e)
         // and there was a check to ensure we're only choosing valid directories
         //
         if (dList.Count != 0) { dList.Clear(); dList.TrimExcess(); }
         for (int i = 0; i < directories.Length; ++i)
         {
            string curDirectory = directories[i];
            // Folders that no longer exist are dropped without notice.
            if(Directory.Exists(curDirectory)) { dList.Add(curDirectory); }
         }
         // 
         if (isRecursive) // Let's remove any subfolders from the list
         {
            // Works on a copy because removing from dList while enumerating it would throw. Only a
            // direct parent counts, so "C:\a" and "C:\a\b\c" both stay.
            foreach (string curDirectory in dList.ToArray()) 
            { DirectoryInfo parent = Directory.GetParent(curDirectory);
              if (parent != null && dList.Contains(parent.FullName)) { dList.Remove(curDirectory); } }
         }
         dList.TrimExcess();
         //
         // Now we set all the images
         //
         // images is locked wherever it changes or a picture is drawn from it, because the
         // changer thread and the watchers' threads use it too.
         lock (images)
         {
            if (images.Count != 0) { images.Clear(); images.TrimExcess(); }
            foreach (string curDirectory in dList)
            {
               //
               // Add only the files from the directories on the dList list.
               //
               string[] files = Directory.GetFiles(curDirectory,"*.????", searchOption);
               // addImage rejects unsupported extensions and duplicates, so the search pattern only
               // narrows the listing.
               for (int j = 0; j < files.Length; ++j)
               { addImage(files[j]); }
            }
            images.TrimExcess();
         }
         //
         // Let's set our file system watchers
         //
         if (theWatchers.Count != 0)
         {
            // Old watchers are disposed first, so folders from an earlier call stop changing the
            // list.
            foreach (FileSystemWatcher oldWatcher in theWatchers) { oldWatcher.Dispose(); }
            theWatchers.Clear(); theWatchers.TrimExcess();
         }
         string filter = "*.*";
         FileSystemWatcher watcher;
         foreach (string curDirectory in dList)
         {
            watcher = new FileSystemWatcher(curDirectory,filter);
            // Only name changes are watched. A file overwritten in place raises no event and stays
            // in the list.
            watcher.NotifyFilter = NotifyFilters.FileName | NotifyFilters.DirectoryName;
            watcher.IncludeSubdirectories = isRecursive;
            watcher.EnableRaisingEvents = true;
            watcher.Created += new FileSystemEventHandler(OnCreated);
            watcher.Deleted += new FileSystemEventHandler(OnDeleted);
            watcher.Renamed += new RenamedEventHandler(OnRenamed);
            theWatchers.Add(watcher);
         }
         theWatchers.TrimExcess();
      }
      public void addImage(string fileName)
      {
         FileInfo imageInfo = new FileInfo(fileName);
         bool isGood = supportedExt.BinarySearch(imageInfo.Extension,
            StringComparer.CurrentCultureIgnoreCase) >= 0;
         // Contains is case-sensitive, so the same path with different letter case is added twice.
         if (isGood && !images.Contains(fileName)) { images.Add(fileName); }
      }
      public void removeImage(string fileName)
      {
         if (images.Contains(fileName)) { images.Remove(fileName); }
      }
      public void changeWallpaper()
      {
         //
         // We need to get a random image from our list!
         //
         Random randomNumber = new Random();
         // Needs at least one image. With an empty list, Next(0) returns 0 and images[0] throws.
         int rand = randomNumber.Next(images.Count);
         Bitmap nextImage;
         // A picture that is gone or can't be read as an image, for example one still being
         // copied in, leaves the wallpaper as it is until the next pass.
         try { nextImage = new Bitmap(images[rand]); }
         catch (ArgumentException) { return; }
         try
         {
            // Converted to BMP and saved over the previous file at imageDest each time.
            nextImage.Save(imageDest,ImageFormat.Bmp);
            // The system reads the file at imageDest, so the save above must finish first.
            NativeMethod.SystemParametersInfo(20, 0, imageDest, 0x1 | 0x2);
         }
         finally
         {
            if (nextImage != null) { nextImage.Dispose(); }
         }
      }
      //
      // Even though this class isn't homemade IDisposable, it still follows
      // the standard conventions of the Dispose(bool) function. 
      //
      protected virtual void Dispose(bool disposing)
      {
         if (disposing)
         {
            imageDest = null;
            foreach (FileSystemWatcher oldWatcher in theWatchers) { oldWatcher.Dispose(); }
         }
      }
      public void Dispose()
      {
         Dispose(true);
         GC.SuppressFinalize(this);
      }
      //
      // Watcher event handlers
      //
      void OnCreated(object sender, FileSystemEventArgs e)
      {
         lock (images)
         {
            addImage(e.FullPath);
         }
      }
      void OnDeleted(object sender, FileSystemEventArgs e)
      {
         lock (images)
         {
            string curFile = e.FullPath;
            // This shouldn't affect us if this file is in multiple directories.
            if (images.Contains(curFile)) { images.Remove(curFile); }
         }
      }
      void OnRenamed(object sender, RenamedEventArgs e)
      {
         lock (images)
         {
            string oldFile = e.OldFullPath;
            if(images.Contains(oldFile)) { images.Remove(oldFile); }
            // Renaming to a supported extension adds the file, and renaming away from one only
            // removes it.
            addImage(e.FullPath);
         }
      }
      public Changer()
      {
         dList = new Strings();
         images = new Strings();
         supportedExt = new Strings();
         theWatchers = new Watchers();
         // Strings have to be added in alphabetical order to use BinarySearch(), which
         // is why I didn't add .jpg first off...
         supportedExt.Add(".bmp");
         supportedExt.Add(".gif");
         supportedExt.Add(".jpe");
         supportedExt.Add(".jpeg");
         supportedExt.Add(".jpg");
         supportedExt.Add(".png");
         supportedExt.Add(".tif");
         supportedExt.Add(".tiff");
         supportedExt.TrimExcess();
         // Fixed by the working directory at construction, so later changes to it do not move the
         // file.
         imageDest = Directory.GetCurrentDirectory() + "\\wallpaper.bmp";
      }
   }
}
