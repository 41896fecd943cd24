/*
 * Describes a 24-by-30 cursor as a seven-point polygon; Pixel marks points outside, on the edge
 * (any four-neighbour outside) or inside, giving the shape a one-pixel outline.
 */
namespace Micro {
  public static class DesktopCursor {
    public const int Width = 24;
    public const int Height = 30;
    static readonly int[] X = { 1, 1, 7, 12, 16, 11, 21 }, Y = { 1, 23, 17, 27, 25, 15, 15 };

    // 0 transparent, 1 black, 2 white.
    public static bool Inside(int x, int y) {
      bool inside = false;
      // Even-odd ray cast: each polygon edge spanning row y and crossing it right of x flips the
      // result.
      for (int i = 0, j = X.Length - 1; i < X.Length; j = i++)
        if ((Y[i] > y) != (Y[j] > y) && x < (float)(X[j] - X[i]) * (y - Y[i]) / (Y[j] - Y[i]) + X[i])
          inside = !inside;
      return inside;
    }
    public static int Pixel(int x, int y) {
      if (!Inside(x, y)) return 0;
      return Inside(x - 1, y) && Inside(x + 1, y) && Inside(x, y - 1) && Inside(x, y + 1) ? 2 : 1;
    }
  }
}
