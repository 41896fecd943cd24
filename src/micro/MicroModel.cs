/*
 * Reworks a character's model in place: Build adds MicroModel, whose Configure seats a computer
 * model on the chest, cuts torso, head and right-arm triangles from each skinned mesh, and builds
 * X-mirrored copies of the left nailgun and speargun arm as a new right arm. Those copies are
 * skinned to MirroredWeaponBone proxies that reflect their source bones about the chest each
 * frame. Renderer infos and a single SkinDef are rewritten so skin application keeps the trimmed
 * ghost-material meshes. LateUpdate shows the mirrored weapon matching the secondary skill, and
 * OnDestroy frees the cloned meshes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using EthranetExplorer;
using RoR2;
using RoR2.Skills;
using UnityEngine;

namespace Micro {
  public sealed class MicroModel : MonoBehaviour {
    [SerializeField] Renderer torso = null; [SerializeField] GameObject rightNail, rightSpear;
    /// <summary>
    /// meshes records every mesh cloned here; the renderers use them until OnDestroy destroys them.
    /// </summary>
    [SerializeField] SecondaryArmAnimator secondaryAnimation; CharacterBody body; Animator animator; readonly List<Mesh> meshes = new List<Mesh>();
    /// <summary>
    /// Null when no secondary animator was created; Prepare is called on every access.
    /// </summary>
    internal Animator SecondaryAnimator => secondaryAnimation ? secondaryAnimation.Prepare() : null;
    internal static void Build(GameObject root, Material ghost) { root.AddComponent<MicroModel>().Configure(ghost); }
    /// <summary>
    /// Lower-cased name of the bone with the largest of the four weights; ties keep the earlier
    /// slot, so 0.5/0.5 picks boneIndex0. A bad index or missing bone gives an empty name, which
    /// Remove keeps and LeftArm rejects.
    /// </summary>
    static string Dominant(BoneWeight w, Transform[] bones) {
      int i = w.boneIndex0; float v = w.weight0;
      if (w.weight1 > v) { i = w.boneIndex1; v = w.weight1; } if (w.weight2 > v) { i = w.boneIndex2; v = w.weight2; } if (w.weight3 > v) i = w.boneIndex3;
      return i >= 0 && i < bones.Length && bones[i] ? bones[i].name.ToLowerInvariant() : "";
    }
    /// <summary>
    /// True for bones whose triangles are cut: exactly chest or stomach, any head, jigglehat, neck
    /// or grenade bone, and arm, hand, finger or thumb bones ending in .r, so the .l arm survives.
    /// </summary>
    static bool Remove(string name) {
      return name == "chest" || name == "stomach" || name.Contains("head") || name.Contains("jigglehat") || name.StartsWith("neck") || name.StartsWith("grenade") ||
             ((name.Contains("arm") || name.Contains("hand") || name.Contains("finger") || name.Contains("thumb")) && name.EndsWith(".r"));
    }
    /// <summary>
    /// Bones making up a mirrored arm: the weapon's own bones by prefix, plus toolbase and the left
    /// upper and lower arm.
    /// </summary>
    static bool LeftArm(string name, string kind) { return name.StartsWith(kind) || name == "toolbase" || name == "upper_arm.l" || name == "lower_arm.l"; }
    void Configure(Material ghost) {
      body = GetComponentInParent<CharacterBody>(); animator = GetComponentInChildren<Animator>(true);
      if (animator) secondaryAnimation = SecondaryArmAnimator.Create(animator);
      // When names repeat, the first transform found wins.
      var named = new Dictionary<string, Transform>(); foreach (var t in GetComponentsInChildren<Transform>(true)) if (!named.ContainsKey(t.name)) named[t.name] = t;
      // Skin controllers stay off while meshes and renderer infos are rewritten; the last loop
      // re-enables them with the new skin.
      foreach (var skinController in GetComponentsInChildren<ModelSkinController>(true)) skinController.enabled = false;
      var renderers = GetComponentsInChildren<SkinnedMeshRenderer>(true);
      // The computer hangs from chest, else stomach, else this object.
      var parent = named.TryGetValue("chest", out var chest) ? chest : named.TryGetValue("stomach", out var stomach) ? stomach : transform;
      var computer = Ethranet.CreateComputerModel(parent); computer.name = "MICRO computer torso";
      computer.transform.localPosition = new Vector3(0, -0.40f, -0.05f); computer.transform.localRotation = Quaternion.identity; computer.transform.localScale = Vector3.one * 1.15f; torso = computer.GetComponent<Renderer>();
      foreach (var renderer in renderers) {
        var mesh = renderer.sharedMesh; if (!mesh) continue;
        // Trimming needs CPU-side bone weights, so an unreadable mesh aborts the whole setup.
        if (!mesh.isReadable) throw new InvalidOperationException("MICRO needs readable native MUL-T skin: " + mesh.name);
        var weights = mesh.boneWeights; var bones = renderer.bones; if (weights.Length == 0) continue;
        var names = weights.Select(w => Dominant(w, bones)).ToArray();
        // Only the first renderer's chest and stomach vertices size and place the computer.
        if (renderer == renderers[0]) {
          var points = mesh.vertices; var torsoPoints = new List<Vector3>();
          for (int i = 0; i < names.Length; i++) if (names[i] == "chest" || names[i] == "stomach") torsoPoints.Add(points[i]);
          if (torsoPoints.Count > 0) {
            Bounds b = new Bounds(torsoPoints[0], Vector3.zero); foreach (var p in torsoPoints) b.Encapsulate(p);
            // Height counts as at least one local unit and is divided by 1.4; width is divided by
            // the computer mesh's own width. E.g. torso 2.8 wide, 0.7 high, world scale 1,
            // computer 2 wide: fitY = 1/1.4 ≈ 0.71, fitX = 1.4, so fit = 1.4.
            float fitY = renderer.transform.TransformVector(Vector3.up * Mathf.Max(1f, b.size.y)).magnitude / 1.4f;
            float fitX = renderer.transform.TransformVector(Vector3.right * b.size.x).magnitude / computer.GetComponent<MeshFilter>().sharedMesh.bounds.size.x;
            float fit = Mathf.Max(fitY, fitX);
            Vector3 parentScale = computer.transform.parent.lossyScale;
            // Dividing by the parent's lossy scale turns the world-space fit into a local scale;
            // Abs stops a negatively scaled parent from flipping the model.
            computer.transform.localScale = new Vector3(fit / Mathf.Abs(parentScale.x), fit / Mathf.Abs(parentScale.y), fit / Mathf.Abs(parentScale.z));
            computer.transform.rotation = body ? body.gameObject.transform.rotation : renderer.transform.rotation * Quaternion.Euler(0, 180, 0);
            // The computer's origin goes at the bottom centre of the torso bounds.
            computer.transform.position = renderer.transform.TransformPoint(new Vector3(b.center.x, b.min.y, b.center.z));
          }
        }
        // Edits go to a clone, leaving the shared mesh asset untouched.
        var limbs = Instantiate(mesh); limbs.name = mesh.name + " MICRO limbs";
        for (int submesh = 0; submesh < mesh.subMeshCount; submesh++) {
          var t = mesh.GetTriangles(submesh); var kept = new List<int>();
          // A triangle survives only if none of its three vertices is dominated by a removed bone.
          for (int i = 0; i < t.Length; i += 3) if (!Remove(names[t[i]]) && !Remove(names[t[i + 1]]) && !Remove(names[t[i + 2]])) { kept.Add(t[i]); kept.Add(t[i + 1]); kept.Add(t[i + 2]); }
          limbs.SetTriangles(kept, submesh);
        }
        // One ghost material per submesh, and at least one.
        meshes.Add(limbs); renderer.sharedMesh = limbs; renderer.sharedMaterials = Enumerable.Repeat(ghost, Math.Max(1, mesh.subMeshCount)).ToArray();
        // Mirroring repeats per renderer until either weapon copy exists; a renderer yielding
        // neither lets the next one try.
        if (!rightNail && !rightSpear) {
          rightNail = MirrorArm(renderer, mesh, names, "nailgun", ghost);
          rightSpear = MirrorArm(renderer, mesh, names, "speargun", ghost);
        }
      }
      foreach (var model in GetComponentsInChildren<CharacterModel>(true)) {
        var info = new List<CharacterModel.RendererInfo>(model.baseRendererInfos);
        // RendererInfo is a struct, so each entry is copied, changed and written back.
        for (int i = 0; i < info.Count; i++) { var item = info[i]; item.defaultMaterial = ghost; info[i] = item; }
        foreach (var renderer in GetComponentsInChildren<Renderer>(true))
          if (renderer == torso || renderer.name.StartsWith("MICRO secondary")) if (!info.Any(i => i.renderer == renderer))
            info.Add(new CharacterModel.RendererInfo { renderer = renderer, defaultMaterial = renderer == torso ? renderer.sharedMaterial : ghost, defaultShadowCastingMode = UnityEngine.Rendering.ShadowCastingMode.On, ignoreOverlays = renderer == torso });
        model.baseRendererInfos = info.ToArray();
      }
      foreach (var skinController in GetComponentsInChildren<ModelSkinController>(true)) {
        var skin = ScriptableObject.CreateInstance<SkinDef>(); skin.name = "MICROComputerSkin"; skin.nameToken = "MICRO_NAME";
        skin.icon = Ethranet.ComputerIcon; skin.rootObject = skinController.gameObject; skin.baseSkins = Array.Empty<SkinDef>();
        var model = skinController.GetComponent<CharacterModel>(); var p = ScriptableObject.CreateInstance<SkinDefParams>();
        p.rendererInfos = model ? model.baseRendererInfos : Array.Empty<CharacterModel.RendererInfo>();
        // Mesh replacements capture the trimmed meshes now on each renderer, so applying this skin
        // assigns those meshes.
        p.meshReplacements = GetComponentsInChildren<SkinnedMeshRenderer>(true).Select(x => new SkinDefParams.MeshReplacement{renderer=x,mesh=x.sharedMesh}).ToArray();
        p.gameObjectActivations = Array.Empty<SkinDefParams.GameObjectActivation>(); p.projectileGhostReplacements = Array.Empty<SkinDefParams.ProjectileGhostReplacement>(); p.minionSkinReplacements = Array.Empty<SkinDefParams.MinionSkinReplacement>(); p.lightReplacements = Array.Empty<CharacterModel.LightInfo>();
        skin.skinDefParams = p; skinController.skins = new[] { skin }; skinController.enabled = true;
      }
      Debug.Log("MICRO: native limbs configured; removed torso/head/right arm; secondary weapon mirror=" + (rightNail != null));
    }

    /// <summary>
    /// Builds a right-side copy of one left-arm weapon and returns its new object, or null when no
    /// triangle survives the left-arm filter.
    /// </summary>
    GameObject MirrorArm(SkinnedMeshRenderer renderer, Mesh original, string[] names, string prefix, Material ghost) {
      var mesh = Instantiate(original); mesh.name = "MICRO right " + prefix;
      var vertices = mesh.vertices; var normals = mesh.normals; var tangents = mesh.tangents;
      int upperIndex = Array.FindIndex(renderer.bones, b => b && b.name == prefix + ".base");
      int rootIndex = Array.FindIndex(renderer.bones, b => b && b.name == "nailgun.base");
      // placement maps mesh space into the weapon base's bone space and back out through
      // nailgun.base's, seating the speargun in the nailgun socket; for nailgun, or if either bone
      // is missing, it is identity.
      Matrix4x4 placement = upperIndex >= 0 && rootIndex >= 0 ? original.bindposes[rootIndex].inverse * original.bindposes[upperIndex] : Matrix4x4.identity;
      for (int i = 0; i < vertices.Length; i++) {
        if (names[i].StartsWith(prefix)) { vertices[i] = placement.MultiplyPoint3x4(vertices[i]); if (i < normals.Length) normals[i] = placement.MultiplyVector(normals[i]).normalized; if (i < tangents.Length) { var d = placement.MultiplyVector(new Vector3(tangents[i].x,tangents[i].y,tangents[i].z)).normalized; tangents[i] = new Vector4(d.x,d.y,d.z,tangents[i].w); } }
        // Every vertex is reflected in X; tangent w is negated too because reflection reverses the
        // bitangent's handedness.
        vertices[i].x = -vertices[i].x; if (i < normals.Length) normals[i].x = -normals[i].x;
        if (i < tangents.Length) { tangents[i].x = -tangents[i].x; tangents[i].w = -tangents[i].w; }
      }
      mesh.vertices = vertices; mesh.normals = normals; mesh.tangents = tangents;
      int count = 0; var usedBones = new HashSet<int>(); var weights = original.boneWeights;
      void use(int vertex) { var w = weights[vertex]; if (w.weight0 > 0) usedBones.Add(w.boneIndex0); if (w.weight1 > 0) usedBones.Add(w.boneIndex1); if (w.weight2 > 0) usedBones.Add(w.boneIndex2); if (w.weight3 > 0) usedBones.Add(w.boneIndex3); }
      for (int submesh = 0; submesh < original.subMeshCount; submesh++) {
        int[] t = original.GetTriangles(submesh); var kept = new List<int>();
        for (int i = 0; i < t.Length; i += 3) {
          if (LeftArm(names[t[i]], prefix) && LeftArm(names[t[i + 1]], prefix) && LeftArm(names[t[i + 2]], prefix)) {
            // Second and third indices are swapped because the X reflection reverses winding and
            // would otherwise turn faces inside out.
            kept.Add(t[i]); kept.Add(t[i + 2]); kept.Add(t[i + 1]); use(t[i]); use(t[i + 1]); use(t[i + 2]);
          }
        }
        mesh.SetTriangles(kept, submesh); count += kept.Count;
      }
      // Nothing kept: the clone is dropped so the caller can try another renderer.
      if (count == 0) { Destroy(mesh); return null; }
      meshes.Add(mesh);
      var objectRoot = new GameObject("MICRO secondary " + prefix);
      objectRoot.transform.SetParent(renderer.transform.parent, false);
      // Same parent and local transform as the source renderer, so both share one mesh space.
      objectRoot.transform.localPosition = renderer.transform.localPosition; objectRoot.transform.localRotation = renderer.transform.localRotation; objectRoot.transform.localScale = renderer.transform.localScale;
      // updateWhenOffscreen recomputes bounds each frame, since the proxies move apart from the
      // source bones.
      var mirrored = objectRoot.AddComponent<SkinnedMeshRenderer>(); mirrored.sharedMesh = mesh; mirrored.localBounds = renderer.localBounds; mirrored.updateWhenOffscreen = true;
      mirrored.sharedMaterials = Enumerable.Repeat(ghost, Math.Max(1, mesh.subMeshCount)).ToArray();
      Matrix4x4 flip = Matrix4x4.Scale(new Vector3(-1, 1, 1)); var bind = mesh.bindposes; var boneMap = new Transform[renderer.bones.Length];
      // common only gates proxies: without lower_arm.l, every bone maps to the original and
      // nothing is mirrored at runtime.
      int common = Array.FindIndex(renderer.bones, b => b && b.name == "lower_arm.l");
      for (int i = 0; i < boneMap.Length; i++) {
        var source = renderer.bones[i]; bool leftArmBone = source && (source.name.StartsWith(prefix) || source.name == "toolbase");
        // Only bones weighting a kept vertex get a proxy; all others point at the original bone.
        if (source && usedBones.Contains(i) && common >= 0) {
          var mirroredBind = (leftArmBone && source.name.StartsWith(prefix)) ? placement * original.bindposes[i].inverse : original.bindposes[i].inverse;
          var replacement = new GameObject("MICRO mirrored " + source.name); replacement.transform.SetParent(mirrored.transform, false);
          var bone = replacement.AddComponent<MirroredWeaponBone>(); bone.MirrorSpace = mirrored.transform;
          int sourceCommon = Array.FindIndex(renderer.bones, b => b && b.name == "chest");
          // The chest, taken from the secondary animator when it maps one, is the reference each
          // proxy mirrors about.
          if (sourceCommon >= 0) { bone.Common = secondaryAnimation?.Mapped(renderer.bones[sourceCommon]) ?? renderer.bones[sourceCommon]; bone.CommonBind = original.bindposes[sourceCommon]; }
          bone.Source = secondaryAnimation?.Mapped(source) ?? source; bone.SourceOffset = Matrix4x4.identity; boneMap[i] = replacement.transform;
          // For weapon bones this gives flip·B·P⁻¹·flip. A moved vertex flip·P·v lands at flip·B·v
          // in proxy space: placement cancels, leaving the reflection of the original bone-space
          // position.
          bind[i] = flip * mirroredBind.inverse * flip;
          // Sync once now so the proxy has a pose before its first LateUpdate.
          bone.Sync();
        } else boneMap[i] = source;
      }
      mesh.bindposes = bind; mirrored.bones = boneMap; mirrored.rootBone = renderer.rootBone;
      // The property block sets these two shader values on this renderer only.
      var props = new MaterialPropertyBlock(); props.SetFloat("_Fade", 1f); props.SetFloat("_PrintOn", 0f); mirrored.SetPropertyBlock(props);
      return objectRoot;
    }
    void LateUpdate() {
      if (!animator) animator = GetComponentInChildren<Animator>();
      if (!body) body = GetComponentInParent<CharacterBody>();
      // With no body the spear copy is shown; otherwise the secondary skill's activation state
      // type name decides.
      bool spearActive = !body || body.skillLocator.secondary.skillDef.activationState.stateType?.FullName?.Contains("Spear") == true;
      if (rightNail) rightNail.SetActive(!spearActive);
      if (rightSpear) rightSpear.SetActive(spearActive);
      // Keeps weaponStance matching the primary tool skill's animator index.
      if (animator && body && body.skillLocator.primary.skillDef is ToolbotWeaponSkillDef weapon) animator.SetInteger("weaponStance", weapon.animatorWeaponIndex);
    }
    void OnDestroy() { if (secondaryAnimation) Destroy(secondaryAnimation.gameObject); foreach (var m in meshes) if (m) Destroy(m); }
  }

  // Samples the source bones after the torso animator.
  [DefaultExecutionOrder(200)] sealed class MirroredWeaponBone : MonoBehaviour {
    /// <summary>
    /// Source is the bone copied, MirrorSpace the mirrored renderer whose local space results use,
    /// and Common the chest bone that, with CommonBind, sets the mirror plane.
    /// </summary>
    public Transform Source; public Transform MirrorSpace; public Transform Common;
    public Matrix4x4 CommonBind = Matrix4x4.identity;
    public Matrix4x4 SourceOffset = Matrix4x4.identity;
    internal void Sync() {
      if (!Source || !MirrorSpace) return;
      // raw is the source bone's pose in MirrorSpace coordinates.
      Matrix4x4 raw = MirrorSpace.worldToLocalMatrix * Source.localToWorldMatrix * SourceOffset;
      // world places the chest's bind space in MirrorSpace; without Common the reflection is about
      // MirrorSpace's own X plane.
      Matrix4x4 world = Common ? MirrorSpace.worldToLocalMatrix * Common.localToWorldMatrix * CommonBind : Matrix4x4.identity;
      Matrix4x4 flip = Matrix4x4.Scale(new Vector3(-1, 1, 1));
      // Keep the mirrored object's socket attached to the remaining arm.
      Matrix4x4 m = world * flip * world.inverse * raw * flip;
      // Conjugating flip by world reflects across the chest's current plane; the trailing flip
      // matches the flipped bind pose, and the two reflections cancel, so m can be stored as
      // position, rotation and scale.
      transform.localPosition = m.GetColumn(3); Vector3 z = m.GetColumn(2), y = m.GetColumn(1);
      // A collapsed axis cannot define a rotation, so zero scale hides the bone for that frame.
      if (z.sqrMagnitude < 1e-6f || y.sqrMagnitude < 1e-6f) { transform.localScale = Vector3.zero; return; }
      transform.localRotation = Quaternion.LookRotation(z, y);
      // Scale is each column's length; skew between axes is lost through LookRotation.
      transform.localScale = new Vector3(m.GetColumn(0).magnitude, m.GetColumn(1).magnitude, m.GetColumn(2).magnitude);
    }
    void LateUpdate() { Sync(); }
  }

}
