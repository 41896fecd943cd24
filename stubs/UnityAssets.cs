// Stand-in for the game engine (UnityEngine): textures, sprites, materials, meshes, renderers,
// animators, cameras, audio, screen and input. They hold their data and do the small work the mod
// asks of them (PNG sizes and text, mesh data, animator parameters); nothing is rendered.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace UnityEngine
{
    public enum TextureFormat { RGBA32 = 4, ARGB32 = 5 }
    public enum FilterMode { Point, Bilinear, Trilinear }
    public enum TextureWrapMode { Repeat, Clamp }
    public class Texture : Object
    {
        public int width { get; protected set; } public int height { get; protected set; }
        public FilterMode filterMode; public TextureWrapMode wrapMode;
    }
    public sealed class Texture2D : Texture
    {
        Color[] pixels;
        public Texture2D(int width, int height) : this(width, height, TextureFormat.RGBA32, false) { }
        public Texture2D(int width, int height, TextureFormat format, bool mipChain) { Resize(width, height); }
        void Resize(int w, int h) { width = w; height = h; pixels = new Color[w * h]; }
        static Texture2D white;
        public static Texture2D whiteTexture { get { if (!white) { white = new Texture2D(4, 4) { name = "white" }; for (int i = 0; i < 16; i++) white.pixels[i] = Color.white; } return white; } }
        /// <summary>
        /// Coordinates outside the texture are dropped here, while Unity clamps or repeats them
        /// according to the wrap mode.
        /// </summary>
        public void SetPixel(int x, int y, Color c) { if (x >= 0 && y >= 0 && x < width && y < height) pixels[x + y * width] = c; }
        /// <summary>
        /// This does nothing here, whereas Unity uploads the changed pixels to the GPU.
        /// </summary>
        public void Apply() { }
        // Reads a PNG's size from its header and its name from a tEXt "Title" chunk, where it has one.
        internal bool Load(byte[] data)
        {
            byte[] signature = { 137, 80, 78, 71, 13, 10, 26, 10 };
            if (data == null || data.Length < 33 || !data.Take(8).SequenceEqual(signature)) return false;
            int Int(int at) => data[at] << 24 | data[at + 1] << 16 | data[at + 2] << 8 | data[at + 3];
            if (Encoding.ASCII.GetString(data, 12, 4) != "IHDR") return false;
            Resize(Int(16), Int(20));
            for (int at = 8; at + 12 <= data.Length;)
            {
                int length = Int(at); string type = Encoding.ASCII.GetString(data, at + 4, 4);
                if (length < 0 || at + 12 + length > data.Length) return false;
                if (type == "tEXt")
                {
                    var text = Encoding.ASCII.GetString(data, at + 8, length).Split('\0');
                    if (text.Length == 2 && text[0] == "Title") name = text[1];
                }
                at += 12 + length;
            }
            return true;
        }
    }
    public static class ImageConversion
    {
        public static bool LoadImage(this Texture2D texture, byte[] data, bool markNonReadable) => texture.Load(data);
        public static bool LoadImage(this Texture2D texture, byte[] data) => texture.Load(data);
    }

    public sealed class Sprite : Object
    {
        public Texture2D texture { get; private set; }
        public Rect rect { get; private set; }
        public static Sprite Create(Texture2D texture, Rect rect, Vector2 pivot, float pixelsPerUnit = 100) =>
            new Sprite { texture = texture, rect = rect, name = texture ? texture.name : "" };
    }

    public class Shader : Object { }
    public sealed class Material : Object
    {
        readonly Dictionary<string, Color> colors = new Dictionary<string, Color>();
        /// <summary>
        /// The shader is ignored here. Unity keeps it and answers HasProperty from the shader's
        /// properties, but here only colours already set on this material count.
        /// </summary>
        public Material(Shader shader) { }
        public Material(Material source) { name = source.name; foreach (var p in source.colors) colors[p.Key] = p.Value; }
        public bool HasProperty(string property) => colors.ContainsKey(property);
        public Color GetColor(string property) => colors.TryGetValue(property, out var c) ? c : Color.black;
        public void SetColor(string property, Color color) => colors[property] = color;
        public Color color { get => GetColor("_Color"); set => SetColor("_Color", value); }
    }
    public sealed class MaterialPropertyBlock
    {
        public readonly Dictionary<string, float> Floats = new Dictionary<string, float>();
        public void SetFloat(string property, float value) => Floats[property] = value;
    }

    public sealed class Mesh : Object
    {
        readonly List<int[]> triangles = new List<int[]> { new int[0] };
        public Vector3[] vertices = new Vector3[0], normals = new Vector3[0];
        public Vector4[] tangents = new Vector4[0];
        public BoneWeight[] boneWeights = new BoneWeight[0];
        public Matrix4x4[] bindposes = new Matrix4x4[0];
        public bool isReadable = true;
        public int subMeshCount { get => triangles.Count; set { while (triangles.Count < value) triangles.Add(new int[0]); while (triangles.Count > value) triangles.RemoveAt(triangles.Count - 1); } }
        public int[] GetTriangles(int submesh) => (int[])triangles[submesh].Clone();
        public void SetTriangles(List<int> values, int submesh) => triangles[submesh] = values.ToArray();
        public void SetTriangles(int[] values, int submesh) => triangles[submesh] = (int[])values.Clone();
        public Bounds bounds
        {
            get
            {
                if (vertices.Length == 0) return new Bounds(Vector3.zero, Vector3.zero);
                var b = new Bounds(vertices[0], Vector3.zero); foreach (var v in vertices) b.Encapsulate(v); return b;
            }
        }
        protected internal override Object Duplicate()
        {
            var copy = new Mesh
            {
                name = name, vertices = (Vector3[])vertices.Clone(), normals = (Vector3[])normals.Clone(), tangents = (Vector4[])tangents.Clone(),
                boneWeights = (BoneWeight[])boneWeights.Clone(), bindposes = (Matrix4x4[])bindposes.Clone(), isReadable = isReadable,
            };
            copy.triangles.Clear(); copy.triangles.AddRange(triangles.Select(t => (int[])t.Clone()));
            return copy;
        }
    }

    public class Renderer : Component
    {
        public Material[] sharedMaterials = new Material[0];
        public MaterialPropertyBlock properties;
        public bool enabled = true;
        public Material sharedMaterial { get => sharedMaterials.FirstOrDefault(); set => sharedMaterials = new[] { value }; }
        public void SetPropertyBlock(MaterialPropertyBlock block) => properties = block;
    }
    public sealed class MeshRenderer : Renderer { }
    public sealed class MeshFilter : Component { public Mesh sharedMesh; }
    public sealed class SkinnedMeshRenderer : Renderer
    {
        public Mesh sharedMesh; public Transform[] bones = new Transform[0]; public Transform rootBone;
        public Bounds localBounds; public bool updateWhenOffscreen;
    }
    public sealed class SpriteRenderer : Renderer { public Sprite sprite; public Color color = Color.white; }

    public enum AnimatorControllerParameterType { Float = 1, Int = 3, Bool = 4, Trigger = 9 }
    public enum AnimatorCullingMode { AlwaysAnimate, CullUpdateTransforms, CullCompletely }
    public enum AnimatorUpdateMode { Normal, AnimatePhysics, UnscaledTime }
    public sealed class AnimatorControllerParameter
    {
        public string name; public AnimatorControllerParameterType type;
        public int nameHash => Animator.StringToHash(name);
    }
    public class RuntimeAnimatorController : Object
    {
        public AnimatorControllerParameter[] parameters = new AnimatorControllerParameter[0];
        public string[] layers = new string[0];
    }
    public sealed class Avatar : Object { }
    public sealed class Animator : Behaviour
    {
        public RuntimeAnimatorController runtimeAnimatorController; public Avatar avatar;
        public bool applyRootMotion, fireEvents = true;
        public AnimatorCullingMode cullingMode; public AnimatorUpdateMode updateMode;
        public readonly Dictionary<int, float> Values = new Dictionary<int, float>();
        public readonly Dictionary<int, string> States = new Dictionary<int, string>();
        /// <summary>
        /// This is not Unity's hash, so hash values copied from Unity or the game will not match
        /// names hashed here.
        /// </summary>
        public static int StringToHash(string name) { unchecked { int h = 17; foreach (var c in name) h = h * 31 + c; return h; } }
        public AnimatorControllerParameter[] parameters => runtimeAnimatorController ? runtimeAnimatorController.parameters : new AnimatorControllerParameter[0];
        public int GetLayerIndex(string layer) => runtimeAnimatorController ? Array.IndexOf(runtimeAnimatorController.layers, layer) : -1;
        /// <summary>
        /// This switches state at once and ignores the fade time, while Unity blends over it.
        /// </summary>
        public void CrossFadeInFixedTime(string state, float seconds, int layer) => States[layer] = state;
        /// <summary>
        /// Parameters of every type share one table, and any hash is stored, even one the
        /// controller lacks. Unity ignores such a parameter and warns.
        /// </summary>
        public void SetFloat(int hash, float v) => Values[hash] = v; public void SetFloat(string n, float v) => SetFloat(StringToHash(n), v);
        public void SetInteger(int hash, int v) => Values[hash] = v; public void SetInteger(string n, int v) => SetInteger(StringToHash(n), v);
        public void SetBool(int hash, bool v) => Values[hash] = v ? 1 : 0; public void SetBool(string n, bool v) => SetBool(StringToHash(n), v);
        public float GetFloat(int hash) => Values.TryGetValue(hash, out var v) ? v : 0;
        public int GetInteger(int hash) => (int)GetFloat(hash); public int GetInteger(string n) => GetInteger(StringToHash(n));
        public bool GetBool(int hash) => GetFloat(hash) != 0;
    }

    public sealed class Camera : Behaviour
    {
        public Rect pixelRect => new Rect(0, 0, Screen.width, Screen.height);
        /// <summary>
        /// This returns any camera found, not only an enabled one tagged MainCamera as Unity does.
        /// </summary>
        public static Camera main => Object.FindObjectOfType<Camera>();
    }

    public static class Screen { public static int width = 960, height = 540; }

    public enum KeyCode { None = 0, Tab = 9, Escape = 27, A = 97, D = 100, E = 101, Q = 113, S = 115, W = 119 }
    // Keys and the mouse as a person at the keyboard leaves them: Press holds a key from now on and
    // makes GetKeyDown true until the frame ends; Release lets it go.
    public static class Input
    {
        static readonly HashSet<KeyCode> held = new HashSet<KeyCode>(), down = new HashSet<KeyCode>();
        public static Vector3 mousePosition;
        public static bool GetKey(KeyCode key) => held.Contains(key);
        public static bool GetKeyDown(KeyCode key) => down.Contains(key);
        public static void Press(KeyCode key) { held.Add(key); down.Add(key); }
        public static void Release(KeyCode key) => held.Remove(key);
        internal static void EndFrame() => down.Clear();
    }

    public sealed class AudioClip : Object
    {
        float[] data = new float[0];
        public int channels { get; private set; } public int frequency { get; private set; } public int samples { get; private set; }
        public float length => frequency == 0 ? 0 : (float)samples / frequency;
        public static AudioClip Create(string name, int lengthSamples, int channels, int frequency, bool stream) =>
            new AudioClip { name = name, samples = lengthSamples, channels = channels, frequency = frequency, data = new float[lengthSamples * channels] };
        public bool SetData(float[] values, int offset) { Array.Copy(values, 0, data, offset, Math.Min(values.Length, data.Length - offset)); return true; }
    }
    // Plays nothing aloud: it records what it was asked to play, for whoever runs the engine.
    public sealed class AudioSource : Behaviour
    {
        public static readonly List<string> Played = new List<string>();
        public AudioClip clip; public float volume = 1; public bool loop;
        float until;
        /// <summary>
        /// The loop flag is ignored, so a looping clip stops counting as playing after one length,
        /// unlike Unity.
        /// </summary>
        public bool isPlaying => clip && Time.unscaledTime < until;
        public void Play() { if (!clip) return; until = Time.unscaledTime + clip.length; Played.Add(clip.name); }
    }
}

namespace UnityEngine.Rendering { public enum ShadowCastingMode { Off, On, TwoSided, ShadowsOnly } }
