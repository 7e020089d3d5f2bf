using System;
using System.Windows.Forms;

//
// This class is used only to hold a copy of our settings
// when we open the settings dialog, that way we can cancel
// if we change our mind and switch back. This class doesn't
// have to do much.
//
class SettingsFormCopy : IDisposable
{
   //
   // Member variables
   // 
   public bool recurse, timed;
   public int hours, minutes, seconds;
   public ListBox.ObjectCollection items;
   private ListBox owner;
   //
   // Member functions
   // 
   public SettingsFormCopy(
      bool isRecursive, bool isTimed,
      int numHours, int numMinutes, int numSeconds, 
      ListBox.ObjectCollection listItems)
   {
      // The items go into a collection owned by a new ListBox, so edits to the dialog's list do
      // not change this snapshot. The item objects themselves are shared. Dispose releases the
      // ListBox.
      items = new ListBox.ObjectCollection(owner = new ListBox(),listItems);
      this.recurse = isRecursive; this.timed = isTimed;
      // Plain values, copied at construction.
      this.hours = numHours; this.minutes = numMinutes; this.seconds = numSeconds;
   }
   protected virtual void Dispose(bool disposing)
   {
      if (disposing)
      {
         if (owner != null) { owner.Dispose(); }
         items = null;
         owner = null;
      }
   }
   public void Dispose()
   {
      Dispose(true);
      GC.SuppressFinalize(this);
   }
}
