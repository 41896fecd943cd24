/*
 * Takes over a camera rig for a while to look at a point, then gives control back. The camera
 * state at construction is kept as the one to restore. Focus moves a preview state and claims the
 * rig's override, GetCameraState hands that preview to the rig, and Release or Dispose returns
 * control. While the override holds, look and control input are blocked but the HUD stays visible.
 */
using System;
using System.Linq;
using EntityStates.Toolbot;
using RoR2;
using RoR2.ConVar;
using RoR2.Navigation;
using RoR2.Networking;
using RoR2.Skills;
using RoR2.UI;
using UnityEngine;
using UnityEngine.AddressableAssets;
using UnityEngine.Networking;

namespace Micro;

internal sealed class StagePreviewCamera : RoR2.ICameraStateProvider, System.IDisposable
{
    private readonly RoR2.CameraRigController rig;
    private readonly RoR2.CameraState original;
    private RoR2.CameraState preview;
    private bool active;

    internal StagePreviewCamera(RoR2.CameraRigController camera)
    {
        rig = camera;
        original = preview = camera.currentCameraState;
    }

    internal void Focus(Vector3 point)
    {
        if (!rig) return;
        // The camera goes 8 units behind the target along the original horizontal heading and 5
        // units up, aimed one unit above the point; a straight-down original view uses world
        // forward.
        var direction = original.rotation * Vector3.forward;
        direction.y = 0f;
        if (direction.sqrMagnitude < 0.01f) direction = Vector3.forward;
        var target = point + Vector3.up;
        var offset = -direction.normalized * 8f + Vector3.up * 5f;
        // If level geometry blocks the way, the offset is pulled in to 0.3 short of the hit, but
        // never closer than 0.6.
        if (Physics.SphereCast(target, 0.3f, offset.normalized, out var hit, offset.magnitude,
            RoR2.LayerIndex.world.mask, QueryTriggerInteraction.Ignore))
            offset = offset.normalized * Mathf.Max(0.6f, hit.distance - 0.3f);
        preview.position = target + offset;
        preview.rotation = RoR2.Util.QuaternionSafeLookRotation(target - preview.position);
        preview.fov = original.fov;
        // The override is taken once, and again after another provider took it; later Focus calls
        // just move the preview.
        if (!active || !rig.IsOverrideCam(this))
        {
            active = true;
            rig.SetOverrideCam(this, 0.2f);
        }
    }

    public void GetCameraState(RoR2.CameraRigController camera, ref RoR2.CameraState state)
    {
        state = preview;
    }
    public bool IsUserLookAllowed(RoR2.CameraRigController camera) => false;
    public bool IsUserControlAllowed(RoR2.CameraRigController camera) => false;
    public bool IsHudAllowed(RoR2.CameraRigController camera) => true;
    public void Dispose() => Release(true);

    internal void Release(bool restore)
    {
        // Does nothing if the override was never taken or another provider now holds it; with
        // restore, the rig snaps to the construction-time state before the 0.15-second blend out.
        if (!rig || !active || !rig.IsOverrideCam(this)) return;
        if (restore) rig.SetCameraState(original);
        rig.SetOverrideCam(null, 0.15f);
        if (restore) rig.UpdatePreviousCameraState(original.position, original.rotation);
        active = false;
    }
}
