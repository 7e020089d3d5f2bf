using System.Runtime.InteropServices;

namespace WallpaperChanger
{
   //
   // The Windows calls that the changer makes.
   //
   static class NativeMethod
   {
      [DllImport("user32.dll", CharSet = CharSet.Auto)]
      public static extern bool SystemParametersInfo(uint uiAction, uint uiParam, string pvParam, uint fWinIni);
   }
}
