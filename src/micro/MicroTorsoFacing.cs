/*
 * Running after default script order, each LateUpdate places Computer below Anchor and turns it to
 * the body's flat facing direction, falling back to this transform's forward.
 */
using RoR2;
using UnityEngine;

namespace Micro {
    [DefaultExecutionOrder(1000)]
    public sealed class MicroTorsoFacing : MonoBehaviour {
        public Transform Computer;
        public Transform Anchor;
        public float ReferenceScale = 1f;
        private CharacterBody body;

        private void LateUpdate() {
            if (!Computer) return;
            if (Anchor)
                Computer.position = Anchor.position - Vector3.up * CursorRules.TorsoLowering *
                    Mathf.Abs(transform.lossyScale.y) / Mathf.Max(.001f, ReferenceScale);
            if (!body) body = GetComponentInParent<CharacterBody>();
            Vector3 facing = body && body.characterDirection ? body.characterDirection.forward : transform.forward;
            facing.y = 0f;
            // Facing is flattened; near-vertical directions leave the rotation unchanged to avoid
            // a degenerate LookRotation.
            if (facing.sqrMagnitude > .0001f) Computer.rotation = Quaternion.LookRotation(facing.normalized, Vector3.up);
        }
    }
}
