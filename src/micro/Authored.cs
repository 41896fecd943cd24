using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using UnityEngine;

namespace Micro {
    /// <summary>
    /// One element of an authored micro-game: kind is "target", "hazard", "player", "text",
    /// "link" or "box"; x and y place it in the 800 x 360 space, vx and vy move it in units per
    /// second (times the game speed), bouncing off the edges.
    /// </summary>
    [Serializable] public sealed class AuthorElement {
        public string kind = "box", color = "#ffffff", image = "", label = "";
        public float font = 16, x, y, w = 40, h = 40, vx, vy;
    }
    /// <summary>An authored micro-game as its file holds it; mode is "click", "move" or "survive".</summary>
    [Serializable] public sealed class AuthoredGame {
        public float seconds = 5;
        public string mode = "click", title = "", command = "", background = "#008080";
        public AuthorElement[] elements = Array.Empty<AuthorElement>();
    }

    public static class AuthoredCatalog {
        static readonly Dictionary<byte, AuthoredGame> games = new Dictionary<byte, AuthoredGame>();
        /// <summary>The authored game dealt under this kind number, or null for a built-in kind.</summary>
        public static AuthoredGame Game(byte kind) => games.TryGetValue(kind, out var game) ? game : null;
        internal static MicrogameKind Add(AuthoredGame game) { var kind = (byte)(FirstKind + games.Count); games[kind] = game; return (MicrogameKind)kind; }
        /// <summary>Authored games are numbered after the built-in kinds.</summary>
        public const int FirstKind = (int)MicrogameKind.FreeCell + 1;
        internal static bool Full => FirstKind + games.Count > byte.MaxValue;
    }

    /// <summary>
    /// Reads the micro-games authored as JSON files in the "microgames" folder beside the plugin,
    /// refusing those it cannot play, and joins them to the deck.
    /// </summary>
    public static class AuthoredContent {
        public const string FolderName = "microgames";
        static readonly string[] Modes = { "click", "move", "survive" };
        static readonly string[] Kinds = { "target", "hazard", "player", "text", "link", "box" };
        static readonly Dictionary<string, Texture2D> textures = new Dictionary<string, Texture2D>();
        public static string Folder => Path.Combine(Path.GetDirectoryName(typeof(AuthoredContent).Assembly.Location) ?? "", FolderName);
        public static void Load(Action<string> log) {
            if (!Directory.Exists(Folder)) { log("MICRO: no authored micro-games in " + Folder); return; }
            var kinds = new List<MicrogameKind>();
            foreach (var file in Directory.GetFiles(Folder, "*.json").OrderBy(f => f, StringComparer.Ordinal)) {
                var name = Path.GetFileName(file);
                AuthoredGame game;
                try { game = JsonUtility.FromJson<AuthoredGame>(File.ReadAllText(file)); }
                catch (Exception e) { log("MICRO: refused " + name + ": " + e.Message); continue; }
                var problem = Problem(game);
                if (problem == null && AuthoredCatalog.Full) problem = "no micro-game numbers left";
                if (problem != null) { log("MICRO: refused " + name + ": " + problem); continue; }
                kinds.Add(AuthoredCatalog.Add(game));
                log("MICRO: loaded " + name + " as \"" + game.title + "\" (" + game.mode + ")");
            }
            Microgames.AddAuthored(kinds.ToArray());
        }
        /// <summary>Why a game cannot be played, or null when it can.</summary>
        internal static string Problem(AuthoredGame game) {
            if (game == null) return "empty file";
            if (string.IsNullOrEmpty(game.title) || string.IsNullOrEmpty(game.command)) return "a title and a command are needed";
            if (!(game.seconds > 0 && game.seconds <= 60)) return "seconds must be above 0 and at most 60";
            if (Array.IndexOf(Modes, game.mode) < 0) return "mode must be click, move or survive";
            game.elements ??= Array.Empty<AuthorElement>();
            if (game.elements.Length == 0 || game.elements.Length > 64) return "1 to 64 elements are needed";
            foreach (var e in game.elements) {
                if (e == null || Array.IndexOf(Kinds, e.kind) < 0) return "an element's kind must be one of " + string.Join(", ", Kinds);
                if (!(e.w > 0 && e.h > 0) || !MicroRules.Coordinate(e.x + e.y + e.vx + e.vy + e.font)) return "an element needs a size and finite numbers";
                e.color ??= "#ffffff"; e.image ??= ""; e.label ??= "";
            }
            game.background ??= "#008080";
            int players = game.elements.Count(e => e.kind == "player"), targets = game.elements.Count(e => e.kind == "target");
            if (game.mode == "click" && targets == 0) return "a click game needs a target";
            if (game.mode != "click" && players != 1) return "a " + game.mode + " game needs one player";
            if (game.mode == "move" && targets == 0) return "a move game needs a target";
            return null;
        }
        /// <summary>An image from the folder, loaded once; null where there is none.</summary>
        public static Texture2D Texture(string name) {
            if (textures.TryGetValue(name, out var texture)) return texture;
            var path = Path.Combine(Folder, Path.GetFileName(name));
            if (File.Exists(path)) { texture = new Texture2D(2, 2, TextureFormat.RGBA32, false) { name = name }; if (!texture.LoadImage(File.ReadAllBytes(path))) texture = null; }
            return textures[name] = texture;
        }
    }

    /// <summary>One round of an authored game.</summary>
    public sealed class AuthoredRound {
        public const float Width = 800, Height = 360, PlayerSpeed = 220;
        public readonly AuthoredGame Game;
        /// <summary>A bit an element: set once a target is done.</summary>
        public ulong Mask;
        readonly float[] playerX, playerY;
        float elapsed;
        public AuthoredRound(AuthoredGame game) {
            Game = game;
            playerX = game.elements.Select(e => e.x).ToArray(); playerY = game.elements.Select(e => e.y).ToArray();
        }
        static float Bounce(float value, float max) {
            if (max <= 0) return 0;
            value %= max * 2; if (value < 0) value += max * 2;
            return value <= max ? value : max * 2 - value;
        }
        /// <summary>Where an element stands: the player where it was moved, others along their motion.</summary>
        public (float, float) Position(int index, float seconds, float speed) {
            var e = Game.elements[index];
            if (e.kind == "player") return (playerX[index], playerY[index]);
            return (Bounce(e.x + e.vx * seconds * speed, Width - e.w), Bounce(e.y + e.vy * seconds * speed, Height - e.h));
        }
        bool AllTargetsDone() { for (int i = 0; i < Game.elements.Length; i++) if (Game.elements[i].kind == "target" && (Mask & 1UL << i) == 0) return false; return true; }
        /// <summary>A click on a target marks it done and wins once all are; one on a hazard loses.</summary>
        public int Click(int index) {
            if (index < 0 || index >= Game.elements.Length) return 0;
            var kind = Game.elements[index].kind;
            if (kind == "hazard") return -1;
            if (kind != "target" || (Mask & 1UL << index) != 0) return 0;
            Mask |= 1UL << index;
            return AllTargetsDone() ? 1 : 0;
        }
        /// <summary>
        /// Moves the player by the held direction (dx right, dy down) in the move and survive modes:
        /// touching a hazard loses, and in move mode touching every target wins.
        /// </summary>
        public int Step(float seconds, float speed, float duration, int dx, int dy) {
            elapsed += seconds;
            if (Game.mode == "click") return 0;
            int player = Array.FindIndex(Game.elements, e => e.kind == "player");
            var me = Game.elements[player];
            playerX[player] = Mathf.Clamp(playerX[player] + dx * PlayerSpeed * speed * seconds, 0, Width - me.w);
            playerY[player] = Mathf.Clamp(playerY[player] + dy * PlayerSpeed * speed * seconds, 0, Height - me.h);
            var at = new Rect(playerX[player], playerY[player], me.w, me.h);
            for (int i = 0; i < Game.elements.Length; i++) {
                var e = Game.elements[i]; if (i == player || e.kind != "hazard" && e.kind != "target") continue;
                var (x, y) = Position(i, elapsed, speed);
                if (x >= at.xMax || at.x >= x + e.w || y >= at.yMax || at.y >= y + e.h) continue;
                if (e.kind == "hazard") return -1;
                if (Game.mode == "move") { Mask |= 1UL << i; if (AllTargetsDone()) return 1; }
            }
            return 0;
        }
    }
}
