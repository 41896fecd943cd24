// Stand-in for the game engine's physics (UnityEngine.Physics): queries against the colliders
// present in the scene, each taken as its axis-aligned box in world space. Bodies do not move by
// themselves; Rigidbody only holds velocity and mass.
using System;
using System.Collections.Generic;
using System.Linq;

namespace UnityEngine
{
    public enum QueryTriggerInteraction { UseGlobal, Ignore, Collide }
    public struct LayerMask
    {
        public int value;
        public static implicit operator int(LayerMask m) => m.value;
        public static implicit operator LayerMask(int v) => new LayerMask { value = v };
    }
    public struct RaycastHit { public Vector3 point, normal; public float distance; public Collider collider; public Transform transform => collider ? collider.transform : null; }

    public abstract class Collider : Component
    {
        public bool isTrigger, enabled = true;
        internal abstract Vector3 LocalSize { get; }
        internal abstract Vector3 LocalCenter { get; }
        public Bounds bounds
        {
            get
            {
                var s = transform.lossyScale;
                // The size is the local size scaled by the absolute lossy scale and ignores
                // rotation; Unity's bounds encloses the collider as rotated in the world.
                return new Bounds(transform.TransformPoint(LocalCenter), Vector3.Scale(LocalSize, new Vector3(Math.Abs(s.x), Math.Abs(s.y), Math.Abs(s.z))));
            }
        }
    }
    public sealed class BoxCollider : Collider { public Vector3 center, size = Vector3.one; internal override Vector3 LocalSize => size; internal override Vector3 LocalCenter => center; }
    public sealed class CapsuleCollider : Collider
    {
        public Vector3 center; public float radius = .5f, height = 2;
        internal override Vector3 LocalSize => new Vector3(radius * 2, Math.Max(height, radius * 2), radius * 2);
        internal override Vector3 LocalCenter => center;
    }
    public sealed class Rigidbody : Component { public Vector3 velocity; public float mass = 1; }

    public static class Physics
    {
        static IEnumerable<Collider> Colliders(int mask, QueryTriggerInteraction triggers) =>
            Object.FindObjectsOfType<Collider>().Where(c => c.enabled && (mask & 1 << c.gameObject.layer) != 0 && !(c.isTrigger && triggers == QueryTriggerInteraction.Ignore));
        // Slab test of a ray against a box grown by the given margin.
        static bool Hit(Bounds box, float margin, Vector3 origin, Vector3 direction, float max, out float distance, out Vector3 normal)
        {
            distance = 0; normal = Vector3.up;
            Vector3 lo = box.min - Vector3.one * margin, hi = box.max + Vector3.one * margin;
            float near = float.NegativeInfinity, far = float.PositiveInfinity;
            for (int axis = 0; axis < 3; axis++)
            {
                if (Math.Abs(direction[axis]) < 1e-8f) { if (origin[axis] < lo[axis] || origin[axis] > hi[axis]) return false; continue; }
                float a = (lo[axis] - origin[axis]) / direction[axis], b = (hi[axis] - origin[axis]) / direction[axis];
                var n = Vector3.zero; n[axis] = direction[axis] > 0 ? -1 : 1;
                if (a > b) { var t = a; a = b; b = t; }
                if (a > near) { near = a; normal = n; }
                far = Math.Min(far, b);
            }
            if (near > far || far < 0 || near > max) return false;
            // A ray that starts inside a box hits it here at distance 0, whereas Unity's Raycast
            // and SphereCast do not report colliders that already contain their starting point.
            distance = Math.Max(0, near);
            return true;
        }
        public static bool Raycast(Vector3 origin, Vector3 direction, out RaycastHit hit, float maxDistance, int layerMask, QueryTriggerInteraction triggers = QueryTriggerInteraction.UseGlobal) =>
            SphereCast(origin, 0, direction, out hit, maxDistance, layerMask, triggers);
        public static bool SphereCast(Vector3 origin, float radius, Vector3 direction, out RaycastHit hit, float maxDistance, int layerMask, QueryTriggerInteraction triggers = QueryTriggerInteraction.UseGlobal)
        {
            hit = default; direction = direction.normalized; bool any = false;
            foreach (var c in Colliders(layerMask, triggers))
                if (Hit(c.bounds, radius, origin, direction, maxDistance, out var d, out var n) && (!any || d < hit.distance))
                {
                    any = true; hit = new RaycastHit { distance = d, normal = n, point = origin + direction * d - n * radius, collider = c };
                }
            return any;
        }
        static float Distance(Bounds box, Vector3 p)
        {
            Vector3 lo = box.min, hi = box.max;
            var q = new Vector3(Mathf.Clamp(p.x, lo.x, hi.x), Mathf.Clamp(p.y, lo.y, hi.y), Mathf.Clamp(p.z, lo.z, hi.z));
            return (q - p).magnitude;
        }
        // A capsule touches a box where some point of its segment lies within its radius of the box.
        public static Collider[] OverlapCapsule(Vector3 point0, Vector3 point1, float radius, int layerMask, QueryTriggerInteraction triggers = QueryTriggerInteraction.UseGlobal) =>
            Colliders(layerMask, triggers).Where(c => Enumerable.Range(0, 17).Any(i => Distance(c.bounds, Vector3.Lerp(point0, point1, i / 16f)) < radius)).ToArray();
        public static bool CheckCapsule(Vector3 start, Vector3 end, float radius, int layerMask, QueryTriggerInteraction triggers = QueryTriggerInteraction.UseGlobal) =>
            OverlapCapsule(start, end, radius, layerMask, triggers).Length > 0;
    }
}
