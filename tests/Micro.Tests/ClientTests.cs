/*
 * Exercises MICRO over the network. One test drives the client process through text steps until it
 * wins Taipei against the server's enemy. Another sends MicroRequest messages from an owner
 * connection and a stranger connection to the server's controller. The last feeds hand-built
 * snapshots to a replica's OnDeserialize, so Snapshot must write fields in the order the reader
 * expects.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Text.RegularExpressions;
using RoR2;
using UnityEngine;
using UnityEngine.Networking;
using Xunit;

namespace Micro.Tests;

public class ClientTests
{
    // The start run as a client of a server in its own process, a step at a time; each call returns
    // what the steps printed, up to the phase printed after them.
    sealed class Client : IDisposable
    {
        /// <summary>
        /// This runs the test assembly under dotnet with --client, redirecting both standard
        /// streams so steps are written in and output is read back line by line.
        /// </summary>
        readonly Process start = Process.Start(new ProcessStartInfo("dotnet", $"\"{typeof(Program).Assembly.Location}\" --client")
            { RedirectStandardInput = true, RedirectStandardOutput = true, UseShellExecute = false });
        public List<string> Do(params string[] steps)
        {
            // Appending "print phase" gives every call a line to stop reading at.
            foreach (var step in steps.Append("print phase")) start.StandardInput.WriteLine(step);
            var lines = new List<string>();
            // Reading ends at the phase line, or when the output stream closes.
            for (string line; (line = start.StandardOutput.ReadLine()) != null;) { lines.Add(line); if (line.StartsWith("  phase ")) break; }
            return lines;
        }
        public void Dispose() { start.StandardInput.Close(); start.WaitForExit(); start.Dispose(); }
    }

    [Fact]
    public void AClientWinsARoundThroughTheLoopbackAndTheServersEnemyDies()
    {
        using var client = new Client();
        client.Do("enemy lemurian 0 0 20 80", "aim lemurian", "variant attack");
        List<string> shown = null;
        // Taipei comes once in each bag of at most 15 games, so two bags deal it.
        for (int round = 0; round < 30; round++)
        {
            shown = client.Do("skill special", "wait 1.2", "print overlay");
            if (shown.Last().Contains("game Taipei")) break;
            // A game other than Taipei is closed with Escape, then 31 seconds pass so the special
            // can come back.
            client.Do("key Escape", "wait 31");
        }
        Assert.EndsWith("phase Playing, game Taipei", shown.Last());
        // The six tiles the pair is found among, drawn 64 apart from x = 288 at y = 381.
        var tiles = shown.Select(l => Regex.Match(l, @"image tp_(\d+) at \((\d+), 381,")).Where(m => m.Success)
            .ToDictionary(m => (int.Parse(m.Groups[2].Value) - 288) / 64, m => int.Parse(m.Groups[1].Value));
        var pair = World.TaipeiPair(Enumerable.Range(0, 6).Select(i => tiles[i]).ToArray());
        // The pair's tile shows up exactly twice among the free positions 0, 2, 3 and 5.
        Assert.Equal(2, new[] { 0, 2, 3, 5 }.Count(i => tiles[i] == tiles[pair[0]]));
        // Clicks go 29 pixels into each 58-pixel tile, at x = 317 + i * 64 and y = 410.
        var after = client.Do($"click {317 + pair[0] * 64} 410", "wait 0.1", $"click {317 + pair[1] * 64} 410", "wait 0.7", "print sounds", "print bodies");
        Assert.EndsWith("phase Success, game Taipei", after.Last());
        Assert.Contains("  played MICRO wave 250ms", after);
        Assert.Contains("  lemurian: health 0/80 at (0, 0, 20)", after);
    }

    static MicroController controller => Program.player.GetComponent<MicroController>();
    /// <summary>
    /// Message 29210 carries the request. The round defaults to the controller's current one, so
    /// only stale-round checks pass their own.
    /// </summary>
    static void Request(NetworkClient from, int action, uint? round = null) =>
        from.Send(29210, new MicroRequest { Body = controller.netId, Round = round ?? controller.Round, Action = action });

    [Fact]
    public void TheServerActsOnlyForTheOwnersConnectionAndTheCurrentRound()
    {
        World.Ensure();
        World.Do("as player");
        World.Frames(31);
        World.Do("enemy client-foe 0 0 -30 80");
        World.Do("aim client-foe");
        World.Do("variant attack");
        var owner = new NetworkClient();
        var stranger = new NetworkClient();
        var user = Program.player.master.GetComponent<PlayerCharacterMasterController>().networkUser;
        // Only owner becomes the player's connectionToClient; stranger is connected but bound to
        // no one.
        user.connectionToClient = owner.ConnectLocal(3);
        stranger.ConnectLocal(4);
        try
        {
            Request(stranger, (int)MicroAction.Attack);
            Assert.False(controller.Busy);
            Request(owner, (int)MicroAction.Attack);
            Assert.Equal(MicroPhase.Prompt, controller.Phase);
            // A close for the previous round and a close from the stranger both leave the prompt
            // open; only the owner's current-round close fails it.
            Request(owner, (int)MicroAction.Close, controller.Round - 1);
            Request(stranger, (int)MicroAction.Close);
            Assert.Equal(MicroPhase.Prompt, controller.Phase);
            Request(owner, (int)MicroAction.Close);
            Assert.Equal(MicroPhase.Failure, controller.Phase);
        }
        finally { user.connectionToClient = null; }
        World.Frames(1.3f);
    }

    // A snapshot as OnSerialize writes it, with what a test wants changed.
    static byte[] Snapshot(byte kind = (byte)MicrogameKind.Taipei, int end = 20, byte entries = 0, float x = 0, params (int tick, int action)[] inputs)
    {
        var w = new NetworkWriter();
        // Phase Playing comes first, followed by fixed header fields; the entries byte decides how
        // many entry records follow.
        w.Write((byte)MicroPhase.Playing); w.Write(5u); w.Write(0f); w.Write("");
        w.Write(0); w.Write(1); w.Write(entries);
        for (int i = 0; i < entries; i++) { w.Write(100 + i); w.Write("entry"); w.Write(new Vector3(x, 0, 0)); }
        // The 31, 7 and 1 match the GameSession the test uses to find the pair, so the replica
        // deals the same tiles. The value end is the tick the replay runs to.
        w.Write(true); w.Write(kind); w.Write(31); w.Write(7f); w.Write(1f); w.Write(end);
        w.Write((ushort)inputs.Length); foreach (var (tick, action) in inputs) { w.Write(tick); w.Write(action); }
        w.Write(false); w.Write(false);
        return w.ToArray();
    }

    [Fact]
    public void TheClientReplaysTheInputsOfASnapshotAndRejectsAMalformedOne()
    {
        World.Ensure();
        var replica = new GameObject("replica").AddComponent<MicroController>();
        var pair = World.TaipeiPair(new GameSession(MicrogameKind.Taipei, 31, 7, 1).Tiles);
        // Inputs at ticks 3 and 9 click the pair, and the replay continues to tick 20.
        replica.OnDeserialize(new NetworkReader(Snapshot(inputs: new[] { (3, pair[0]), (9, pair[1]) })), false);
        Assert.Equal(20, replica.Game.Tick);
        Assert.True(replica.Game.Won);
        // The round resolves at tick 9, which is 9 * 0.02 = 0.18 seconds.
        Assert.Equal(9 * .02f, replica.Game.ResolvedElapsed, 3);

        // Each of these must be rejected: kind 200, an end of -1, five entries, an entry at NaN,
        // inputs out of tick order, and an input at tick 21 past an end of 20.
        foreach (var malformed in new[] { Snapshot(kind: 200), Snapshot(end: -1), Snapshot(entries: 5), Snapshot(entries: 1, x: float.NaN),
                     Snapshot(inputs: new[] { (9, 0), (3, 2) }), Snapshot(inputs: new[] { (21, 0) }) })
            Assert.Throws<InvalidOperationException>(() => replica.OnDeserialize(new NetworkReader(malformed), false));
        UnityEngine.Object.Destroy(replica.gameObject);
    }
}
