// Stand-in for the game engine's immediate-mode GUI (UnityEngine.GUI): it draws nothing, and
// records each label and image drawn in a frame, in order and in the 960 by 540 space the mod lays
// out, and apart from them each rectangle filled with the plain white texture in GUI.color, so that
// a test or the example can read the overlay. Clicks queued with GUI.Click reach OnGUI as MouseDown
// events before the frame's repaint.
using System;
using System.Collections.Generic;
using System.Linq;

namespace UnityEngine
{
    public enum TextAnchor { UpperLeft, UpperCenter, UpperRight, MiddleLeft, MiddleCenter, MiddleRight, LowerLeft, LowerCenter, LowerRight }
    public enum ScaleMode { StretchToFill, ScaleAndCrop, ScaleToFit }
    public enum EventType { MouseDown = 0, MouseUp = 1, Repaint = 7, Layout = 8, Used = 12 }
    public sealed class Event
    {
        public EventType type; public int button; public Vector2 mousePosition;
        public static Event current { get; internal set; } = new Event { type = EventType.Repaint };
        public void Use() => type = EventType.Used;
    }
    public sealed class GUIStyleState { public Color textColor = Color.black; }
    public sealed class GUIStyle
    {
        public int fontSize; public TextAnchor alignment; public bool wordWrap;
        public GUIStyleState normal = new GUIStyleState();
        public GUIStyle() { }
        public GUIStyle(GUIStyle other) { fontSize = other.fontSize; alignment = other.alignment; wordWrap = other.wordWrap; normal = new GUIStyleState { textColor = other.normal.textColor }; }
    }
    public sealed class GUISkin { public GUIStyle label = new GUIStyle { fontSize = 13, alignment = TextAnchor.UpperLeft }; }

    public static class GUI
    {
        public static Matrix4x4 matrix = Matrix4x4.identity;
        public static Color color = Color.white;
        public static GUISkin skin { get; } = new GUISkin();
        // What the last frame drew: "label TEXT at RECT" and "image NAME at RECT".
        public static readonly List<string> Drawn = new List<string>();
        static readonly List<string> drawing = new List<string>();
        // What the last frame filled: "fill #RRGGBB at RECT", with ", alpha A" where A is below 1.
        public static readonly List<string> Filled = new List<string>();
        static readonly List<string> filling = new List<string>();
        static readonly Queue<(Vector2 point, int button)> clicks = new Queue<(Vector2, int)>();
        // Queues a click at a point of the screen, in GUI coordinates (origin at the top left).
        public static void Click(Vector2 point, int button = 0) => clicks.Enqueue((point, button));
        static string At(Rect r)
        {
            Vector3 a = matrix.MultiplyPoint3x4(new Vector3(r.x, r.y)), b = matrix.MultiplyPoint3x4(new Vector3(r.xMax, r.yMax));
            return new Rect(a.x, a.y, b.x - a.x, b.y - a.y).ToString();
        }
        internal static void Frame(Action onGUI)
        {
            while (clicks.Count > 0)
            {
                var (point, button) = clicks.Dequeue();
                Input.mousePosition = new Vector3(point.x, Screen.height - point.y);
                Event.current = new Event { type = EventType.MouseDown, button = button, mousePosition = point };
                onGUI(); drawing.Clear();
            }
            Event.current = new Event { type = EventType.Repaint };
            onGUI();
            Drawn.Clear(); Drawn.AddRange(drawing); drawing.Clear();
            Filled.Clear(); Filled.AddRange(filling); filling.Clear();
        }
        public static void Label(Rect rect, string text) { if (Event.current.type == EventType.Repaint) drawing.Add("label " + text.Replace("\n", "\\n") + " at " + At(rect)); }
        public static void Label(Rect rect, string text, GUIStyle style) => Label(rect, text);
        public static void DrawTexture(Rect rect, Texture image) => DrawTexture(rect, image, ScaleMode.StretchToFill);
        public static void DrawTexture(Rect rect, Texture image, ScaleMode mode)
        {
            if (!image) throw new NullReferenceException("GUI.DrawTexture: no texture");
            if (Event.current.type != EventType.Repaint) return;
            if (image != Texture2D.whiteTexture) drawing.Add("image " + (image.name == "" ? "unnamed" : image.name) + " at " + At(rect));
            else filling.Add($"fill #{Hex(color.r)}{Hex(color.g)}{Hex(color.b)} at {At(rect)}{(color.a < 1 ? $", alpha {color.a:0.##}" : "")}");
        }
        static string Hex(float channel) => Mathf.RoundToInt(Mathf.Clamp01(channel) * 255).ToString("X2");
        public static void DrawTextureWithTexCoords(Rect rect, Texture image, Rect coords) => DrawTexture(rect, image);
    }
}
