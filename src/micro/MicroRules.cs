using System;
using System.Collections.Generic;

namespace Micro {
  public static class MicroRules {
    public const float ScrollSpeedMultiplier = 2f;
    public const float ScrollPassExtension = .5f;
    public const float ScrollSpacing = 2f;
    public const float ScrollCursorLifetime = 3f;
    public const int StagePageSize = 4;
    public const float TeleportCooldown = 15f;
    public const float AttackCooldown = 30f;
    public static bool SecondaryAnimationMachine(string name) { return name == "MICROSecondaryWeapon"; }
    /// <summary>
    /// Weapon stance and firing parameters are excluded from the copy.
    /// </summary>
    public static bool CopyAnimationParameter(string name) {
      return name != "weaponStance" && name.IndexOf("fire", StringComparison.OrdinalIgnoreCase) < 0 && name.IndexOf("firing", StringComparison.OrdinalIgnoreCase) < 0;
    }
    public static float ScrollSpeed(float transportMultiplier) { return Math.Max(1f, transportMultiplier) * ScrollSpeedMultiplier; }
    public static int EquipmentCount(int native, int starter) { return native + (starter > 0 ? 1 : 0); }
    /// <summary>
    /// Ceiling division with at least one page; 9 entries give 3 pages, 0 entries give 1.
    /// </summary>
    public static int StagePages(int count) { return Math.Max(1, (count + StagePageSize - 1) / StagePageSize); }
    /// <summary>
    /// Last page holds the remainder; 9 entries on page 2 give 1, and pages past the end give 0.
    /// </summary>
    public static int StagePageLength(int count, int page) { return Math.Max(0, Math.Min(StagePageSize, count - page * StagePageSize)); }
    /// <summary>
    /// Non-bosses take 101 percent of full health, a boss 20 percent.
    /// </summary>
    public static float Damage(float fullHealth, bool boss) { return fullHealth * (boss ? 0.2f : 1.01f); }
    /// <summary>
    /// The action counts only when alive and the supplied round matches the current one.
    /// </summary>
    public static bool Action(bool alive, uint round, uint supplied) { return alive && round == supplied; }
    /// <summary>
    /// A value a message may carry: finite, so neither NaN nor an infinity.
    /// </summary>
    public static bool Coordinate(float value) { return !float.IsNaN(value) && !float.IsInfinity(value); }
    public const float LobbyDropStart = 4f, LobbyDropGravity = 18f;
    /// <summary>
    /// Height above rest of a display dropped from LobbyDropStart under LobbyDropGravity, by the
    /// seconds since it was enabled: 4 at 0, zero at about 0.67 s, and below zero after.
    /// </summary>
    public static float LobbyDropHeight(float seconds) { return LobbyDropStart - .5f * LobbyDropGravity * seconds * seconds; }
  }

  // Counts each port once, the first time it is newly touched while moving.
  public sealed class ScrollPassTracker {
    readonly HashSet<int> previous = new HashSet<int>();
    readonly HashSet<int> credited = new HashSet<int>();
    public int Sample(IEnumerable<int> touching, bool moved) {
      var current = new HashSet<int>(touching);
      int passes = 0;
      foreach (var port in current)
        if (moved && !previous.Contains(port) && credited.Add(port)) passes++;
      previous.Clear(); previous.UnionWith(current);
      return passes;
    }
  }
}
