/*
 * Event arguments carrying an Inavigator plus a settable Result flag.
 */
using System;
using Garteno.Utilities;

namespace UI
{
  public class NavigatorEventArgs : EventArgs<Inavigator>
  {
    /// <summary>
    /// Defaults to false until someone sets it.
    /// </summary>
    public bool Result { get; set; }

    public NavigatorEventArgs( Inavigator navigator ) : base( navigator ) {}
  }
}
