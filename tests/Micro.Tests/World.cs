using System;
using System.IO;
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
    /// <summary>One step of the start's script, as a person types it.</summary>
    public static void Do(string step) => Program.Step(step.Split(' '));
}
