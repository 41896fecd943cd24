using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using UnityEngine;

namespace Micro.Tests;

/// <summary>
/// The game as the start runs it, loaded once for all tests: the plugin, its content and a run
/// with a MICRO player, with one authored micro-game in the folder beside the plugin.
/// </summary>
static class World
{
    public const string Authored = """
        { "title": "Catch", "command": "CLICK IT!", "seconds": 5, "mode": "click",
          "elements": [ { "kind": "target", "x": 100, "y": 80, "w": 60, "h": 60, "label": "GO" },
                        { "kind": "hazard", "x": 400, "y": 80, "w": 60, "h": 60 } ] }
        """;
    static World()
    {
        var folder = Path.Combine(AppContext.BaseDirectory, "microgames");
        Directory.CreateDirectory(folder);
        File.WriteAllText(Path.Combine(folder, "catch.json"), Authored);
        File.WriteAllText(Path.Combine(folder, "broken.json"), "{ \"title\": \"No command\", \"elements\": [] }");
        Program.Load();
    }
    public static void Ensure() { }
    public static void Frames(float seconds) => Program.Wait(seconds);
    /// <summary>The first two of the indices whose values match, in index order.</summary>
    public static int[] Pair(int[] values, IEnumerable<int> among, Func<int, int, bool> match) =>
        among.SelectMany(a => among.Where(b => b != a && match(values[a], values[b])).Select(b => new[] { a, b })).First();
    /// <summary>Taipei's one pair of equal tiles among those free to pick.</summary>
    public static int[] TaipeiPair(int[] tiles) => Pair(tiles, Enumerable.Range(0, tiles.Length).Where(MatchBoard.IsFree).ToArray(), (a, b) => a == b);
    /// <summary>The shortest walk over the key and through the door to the exit of a Chip's board,
    /// found by trying each direction from every reachable state, replayed on a fresh board.</summary>
    public static int[] ChipsPath(int seed)
    {
        var queue = new Queue<int[]>(new[] { Array.Empty<int>() });
        var seen = new HashSet<string>();
        while (true)
        {
            var moves = queue.Dequeue();
            for (int direction = 0; direction < 4; direction++)
            {
                var next = moves.Append(direction).ToArray();
                var board = new ChipsBoard(seed); int outcome = 0;
                foreach (var m in next) outcome = board.Move(m);
                if (outcome > 0) return next;
                if (seen.Add($"{board.X},{board.Y},{board.HasKey}")) queue.Enqueue(next);
            }
        }
    }
    /// <summary>One step of the start's script, as a person types it.</summary>
    public static void Do(string step) => Program.Step(step.Split(' '));
}
